/*
 * Builds the column layout of a business partner CSV file and writes a list of BusinessPartner
 * objects through it. InitCSVModelMappings fills the inherited CSVModelMappings list with one
 * CSVModelMapping per column. Each mapping carries a header text, a BusinessPartner property name,
 * and a position and field type for format v5_10 (positions 1 to 243) and v7_00 (positions 1 to
 * 254). AddFieldSequence and AddBanksMappings generate the numbered, repeating columns and flag
 * them with MustBeSupportedByMethod. Those flagged properties are exactly the four that
 * HandlePropertyByMethod switches on, and bank columns are then resolved by GetBankDetailCSVValue
 * from the header text. WriteFile validates the header before handing the list and the partners to
 * the inherited writer.
 */
using System;
using System.Collections.Generic;
using Ixnovia.Company.Datev.Rewe.Model.V2;
using Ixnovia.Company.Datev.Rewe.Writer.Properties;

namespace Ixnovia.Company.Datev.Rewe.Writer
{
    /// <summary>
    /// the businesspartners file writer
    /// </summary>
    public class BusinessPartnersFileWriter: FileWriterAbstract
    {
        #region Public methods

        /// <summary>
        /// constructor
        /// </summary>
        public BusinessPartnersFileWriter()
        {
            //do nothing
        }

        /// <summary>
        /// initializes the mapping of the csv header fields and the model properties
        /// </summary>
        protected override void InitCSVModelMappings()
        {
            // Every column is registered with the same three steps: construct a new
            // CSVModelMapping from header text and property name, attach one version entry per
            // supported format, then add it to CSVModelMappings. A fresh object is needed for each
            // column. If the local were reused without a new instance, the next
            // AddFieldVersionInfo calls would change a mapping already in the list. This first
            // column is the account number at position 1 and is typed Number.
            CSVModelMapping cSVModelMapping = new CSVModelMapping("Konto", nameof(BusinessPartner.AccountNo));
            // The third argument is 4 for v5_10 and 5 for v7_00 throughout this class, while the
            // position is the same in both formats for every column up to 243. So a column moved
            // for one version must normally be moved in the other call as well.
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 1, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 1, DatevCSVFieldType.Number);
            // Positions in the shown calls run without gaps or repeats from 1 to 254. Inserting or
            // removing a column therefore means renumbering every later explicit position and the
            // start arguments of the generated sequences.
            this.CSVModelMappings.Add(cSVModelMapping);

            #region Adress mapping

            // Columns 2 to 40 form the correspondence address and communication block. Calls that
            // pass no DatevCSVFieldType use the four-argument form of AddFieldVersionInfo, so
            // their type is whatever that form sets.
            cSVModelMapping = new CSVModelMapping("Name(Adressatentyp Unternehmen)", nameof(BusinessPartner.NameEnterprise));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 2);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 2);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Unternehmensgegenstand", nameof(BusinessPartner.EnterprisePurpose));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 3);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 3);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Three separate name columns (positions 2, 4 and 6) are kept, one per addressee type.
            // Position 7 holds the addressee type itself, and each name is written to its own
            // column independently of that value.
            cSVModelMapping = new CSVModelMapping("Name(Adressatentyp natürl. Person)", nameof(BusinessPartner.NameLivingPerson));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 4);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 4);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Vorname (Adressatentyp natürliche Person)", nameof(BusinessPartner.SurNameLivingPerson));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 5);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 5);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Name(Adressatentyp keine Angabe)", nameof(BusinessPartner.NameNotSpecified));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 6);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 6);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The addressee type is passed untyped, like the other text-like columns in this
            // block, rather than as Number.
            cSVModelMapping = new CSVModelMapping("Adressatentyp", nameof(BusinessPartner.AddressItemType));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 7);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 7);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Kurzbezeichnung", nameof(BusinessPartner.Caption));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 8);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 8);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("EU-Mitgliedsstaat", nameof(BusinessPartner.EuCountry));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 9);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 9);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("EU-USt-IdNr.", nameof(BusinessPartner.EuVatId));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 10);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 10);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Anrede", nameof(BusinessPartner.CorrespondenceTitle));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 11);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 11);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Titel/Akad. Grad", nameof(BusinessPartner.Degree));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 12);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 12);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Adelstitel", nameof(BusinessPartner.TitleOfNobility));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 13);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 13);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Namesvorsatz", nameof(BusinessPartner.NamePrefix));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 14);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 14);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Positions 15 to 22 hold the street or post-box part of the correspondence address.
            // The invoice block at 152 to 160 has the same shape.
            cSVModelMapping = new CSVModelMapping("Adressart", nameof(BusinessPartner.AddressType));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 15);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 15);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Straße", nameof(BusinessPartner.Street));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 16);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 16);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Postfach", nameof(BusinessPartner.PostOfficeBox));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 17);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 17);
            this.CSVModelMappings.Add(cSVModelMapping);


            cSVModelMapping = new CSVModelMapping("Postleitzahl", nameof(BusinessPartner.PostalCode));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 18);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 18);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Ort", nameof(BusinessPartner.City));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 19);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 19);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Land", nameof(BusinessPartner.CountryCode));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 20);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 20);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Versandzusatz", nameof(BusinessPartner.IndividualShippingInformation));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 21);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 21);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Adresszusatz", nameof(BusinessPartner.AddressAppendix));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 22);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 22);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Abweichende Anrede", nameof(BusinessPartner.AdditionalCorrespondenceTitle));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 23);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 23);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Abw. Zustellbezeichnung 1", nameof(BusinessPartner.AdditionalDeliveryText1));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 24);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 24);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Abw. Zustellbezeichnung 2", nameof(BusinessPartner.AdditionalDeliveryText2));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 25);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 25);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The correspondence-address flag is one of the few columns in the address block with
            // an explicit Number type.
            cSVModelMapping = new CSVModelMapping("Kennz. Korrespondenzadresse", nameof(BusinessPartner.IsCorrespondenceAddress));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 26, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 26, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The two validity columns of the correspondence address (27 and 28) are typed Date,
            // so their formatting comes from the Date handling of the inherited writer, not from
            // text conversion.
            cSVModelMapping = new CSVModelMapping("Adresse Gültig von", nameof(BusinessPartner.ValidFrom));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 27, DatevCSVFieldType.Date);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 27, DatevCSVFieldType.Date);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Adresse Gültig bis", nameof(BusinessPartner.ValidTo));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 28, DatevCSVFieldType.Date);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 28, DatevCSVFieldType.Date);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Positions 29 to 40 alternate between a contact value and its remark column:
            // telephone, management telephone, e-mail, internet, fax, and other. An odd position
            // is the value and the following even position is its remark.
            cSVModelMapping = new CSVModelMapping("Telefon", nameof(BusinessPartner.TelephoneNumber));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 29);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 29);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Bemerkung (Telefon)", nameof(BusinessPartner.TelephoneNumberRemarks));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 30);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 30);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Telefon Geschäftsleitung", nameof(BusinessPartner.TelephoneNumberManagement));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 31);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 31);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Bemerkung (Telefon GL)", nameof(BusinessPartner.TelephoneNumberManagementRemarks));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 32);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 32);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("E-Mail", nameof(BusinessPartner.EMailAddress));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 33);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 33);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Bemerkung (E-Mail)", nameof(BusinessPartner.EMailAddressRemarks));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 34);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 34);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Internet", nameof(BusinessPartner.WebSite));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 35);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 35);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Bemerkung (Internet)", nameof(BusinessPartner.WebSiteRemarks));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 36);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 36);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Fax", nameof(BusinessPartner.TelefaxNumber));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 37);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 37);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Bemerkung (Fax)", nameof(BusinessPartner.TelefaxNumberRemarks));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 38);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 38);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Sonstige", nameof(BusinessPartner.OtherCommunicationNumber));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 39);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 39);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Bemerkung (Sonstige)", nameof(BusinessPartner.OtherCommunicationNumberRemarks));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 40);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 40);
            this.CSVModelMappings.Add(cSVModelMapping);

            #endregion

            #region Banking mapping

            // Generates bank slots 1 to 5, each 11 columns wide, starting at 41. Slot 1 fills 41
            // to 51 and slot 5 fills 85 to 95, so the next explicit column is 96. All 55 columns
            // map to the Banks property and are resolved later by GetBankDetailCSVValue.
            this.AddBanksMappings(41, 1, 5);
            
            // This standalone empty column at 96 has an empty property name and IsNotSupported
            // set. Because its property is not Banks, it does not reach the "Leerfeld" branch in
            // GetBankDetailCSVValue, even though the header text is the same as the empty column
            // inside each bank slot.
            cSVModelMapping = new CSVModelMapping("Leerfeld", "");
            cSVModelMapping.IsNotSupported = true;
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 96);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 96);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Positions 97 to 122 resume ordinary one-column-per-property mappings for letter
            // texts, identifiers, contacts and payment terms.
            cSVModelMapping = new CSVModelMapping("Briefanrede", nameof(BusinessPartner.Salutation));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 97);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 97);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Grußformel", nameof(BusinessPartner.ComplimentaryClose));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 98);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 98);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Kundennummer", nameof(BusinessPartner.CustomerNumber));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 99);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 99);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("SteuerNummer", nameof(BusinessPartner.TaxNumber));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 100);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 100);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The language is written as a Number column, so the property carries an identifier
            // rather than a language name.
            cSVModelMapping = new CSVModelMapping("Sprache", nameof(BusinessPartner.LanguageID));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 101, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 101, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Ansprechpartner", nameof(BusinessPartner.ContactPerson));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 102);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 102);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Stellvertreter", nameof(BusinessPartner.Deputy));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 103);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 103);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Sachbearbeiter", nameof(BusinessPartner.Clerk));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 104);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 104);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The various-account flag is typed Boolean. The same type is used only here and for
            // the insolvency flag at 221.
            cSVModelMapping = new CSVModelMapping("Diverse-Konto", nameof(BusinessPartner.IsVariousAccount));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 105, DatevCSVFieldType.Boolean);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 105, DatevCSVFieldType.Boolean);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Ausgabeziel", nameof(BusinessPartner.OutputDestination));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 106, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 106, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Währungssteuerung", nameof(BusinessPartner.CurrencyManagement));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 107);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 107);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The credit limit is typed Number, while the cash discount and dunning amounts below
            // use Decimal_2DPs. Changing the type changes how the inherited writer formats the
            // value.
            cSVModelMapping = new CSVModelMapping("Kreditlimit (Debitor)", nameof(BusinessPartner.CreditLimit));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 108, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 108, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Zahlungsbedingung", nameof(BusinessPartner.TermOfPaymentId));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 109, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 109, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Fälligkeit in Tagen (Debitor)", nameof(BusinessPartner.DueDays));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 110, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 110, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Decimal_2DPs is used for percentage and amount columns, so rates such as the cash
            // discount are formatted with two decimal places by the inherited writer.
            cSVModelMapping = new CSVModelMapping("Skonto in Prozent (Debitor)", nameof(BusinessPartner.CashDiscountRate));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 111, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 111, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Positions 112 to 120 alternate between creditor due days (Number) and creditor
            // discount rates (Decimal_2DPs). The exception is 116, which carries a gross due-days
            // value with no discount column after it, so 117 starts the fourth pair.
            cSVModelMapping = new CSVModelMapping("Kreditoren-Ziel 1 Tg.", nameof(BusinessPartner.CreditorDueDays1));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 112, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 112, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);


            cSVModelMapping = new CSVModelMapping("Kreditoren-Skonto 1 %", nameof(BusinessPartner.CreditorCashDiscountRate1));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 113, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 113, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);


            cSVModelMapping = new CSVModelMapping("Kreditoren-Ziel 2 Tg.", nameof(BusinessPartner.CreditorDueDays2));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 114, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 114, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);


            cSVModelMapping = new CSVModelMapping("Kreditoren-Skonto 2 %", nameof(BusinessPartner.CreditorCashDiscountRate2));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 115, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 115, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);


            cSVModelMapping = new CSVModelMapping("Kreditoren-Ziel 3 Brutto Tg.)", nameof(BusinessPartner.CreditorGrossDays3));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 116, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 116, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);


            cSVModelMapping = new CSVModelMapping("Kreditoren-Ziel 4 Tg.", nameof(BusinessPartner.CreditorDueDays4));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 117, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 117, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);


            cSVModelMapping = new CSVModelMapping("Kreditoren-Skonto 4 %", nameof(BusinessPartner.CreditorCashDiscountRate4));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 118, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 118, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);


            cSVModelMapping = new CSVModelMapping("Kreditoren-Ziel 5 Tg.", nameof(BusinessPartner.CreditorDueDays5));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 119, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 119, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Kreditoren-Skonto 5", nameof(BusinessPartner.CreditorCashDiscountRate5));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 120, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 120, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);


            // Dunning procedure and account statement occupy 121 and 122, just before the
            // generated dunning text columns.
            cSVModelMapping = new CSVModelMapping("Mahnung", nameof(BusinessPartner.DunningProcedure));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 121, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 121, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Kontoauszug", nameof(BusinessPartner.AccountStatement));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 122, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 122, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Generates three Number columns for the DunningTexts list at 123, 124 and 125, with
            // headers "Mahntext1", "Mahntext2" and "Mahntext3". The prefix has no trailing space,
            // so no space appears before the digit.
            this.AddFieldSequence("Mahntext", 123, 3, DatevCSVFieldType.Number, nameof(BusinessPartner.DunningTexts));

            // Position 126 follows directly after the three dunning text columns. It is typed
            // Number like them.
            cSVModelMapping = new CSVModelMapping("Kontoauszugstext", nameof(BusinessPartner.AccountStatementText));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 126, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 126, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Dunning limit amount and percent (127, 128) are both two-decimal values.
            cSVModelMapping = new CSVModelMapping("Mahnlimit Betrag", nameof(BusinessPartner.DunningLimitAmount));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 127, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 127, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Mahnlimit %", nameof(BusinessPartner.DunningLimitPercent));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 128, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 128, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Zinsberechnung", nameof(BusinessPartner.InterestCalculationMode));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 129);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 129);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The three dunning interest rates at 130 to 132 are separate scalar properties, not a
            // generated list, so they are handled by the inherited writer and not by
            // HandlePropertyByMethod.
            cSVModelMapping = new CSVModelMapping("Mahnzinssatz 1", nameof(BusinessPartner.DunningInterestRate1));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 130, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 130, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Mahnzinssatz 2", nameof(BusinessPartner.DunningInterestRate2));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 131, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 131, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Mahnzinssatz 3", nameof(BusinessPartner.DunningInterestRate3));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 132, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 132, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Lastschrift", nameof(BusinessPartner.DirectDebit));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 133);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 133);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Verfahren", nameof(BusinessPartner.DirectDebitProcedure));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 134);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 134);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The client bank position at 135 is a Number column. It is a scalar property and
            // independent of the Banks list resolved through GetBankDetailCSVValue.
            cSVModelMapping = new CSVModelMapping("Mandantenbank", nameof(BusinessPartner.ClientBankPosition));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 135, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 135, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Zahlungsträger", nameof(BusinessPartner.PaymentMedium));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 136);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 136);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Generates 15 Text columns for the IndividualFields list, "Indiv. Feld1" to "Indiv.
            // Feld15", at positions 137 to 151. That leaves 152 as the first invoice address
            // column.
            this.AddFieldSequence("Indiv. Feld", 137, 15, DatevCSVFieldType.Text, nameof(BusinessPartner.IndividualFields));

            #endregion

            #region corresponding invoice address

            // Positions 152 to 164 describe the separate invoice address. It mirrors the
            // correspondence columns 15 to 28 with its own BusinessPartner properties.
            cSVModelMapping = new CSVModelMapping("Abweichende Anrede (Rechnungsadresse)", nameof(BusinessPartner.AdditionalCorrespondenceTitleInvoice));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 152);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 152);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Adressart (Rechnungsadresse)", nameof(BusinessPartner.AdditionalInvoiceAddressItemType));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 153);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 153);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Straße (Rechnungsadrese)", nameof(BusinessPartner.StreetInvoiceAdress));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 154);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 154);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Postfach (Rechnungsadresse)", nameof(BusinessPartner.PostOfficeBoxInvoice));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 155);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 155);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Postleitzahl (Rechnungsadresse)", nameof(BusinessPartner.PostalCodeInvoice));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 156);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 156);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Ort (Rechnungsadresse)", nameof(BusinessPartner.CityInvoice));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 157);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 157);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Land (Rechnungsadresse)", nameof(BusinessPartner.CountryCodeInvoice));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 158);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 158);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Versandzusatz (Rechnungsadresse)", nameof(BusinessPartner.IndividualShippingInformationInvoice));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 159);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 159);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Adresszusatz (Rechnungsadresse)", nameof(BusinessPartner.AddressAppendixInvoice));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 160);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 160);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Abw. Zustellbezeichnung 1 (Rechnungsadresse)", nameof(BusinessPartner.AdditionalDeliveryTextInvoice1));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 161);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 161);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Abw. Zustellbezeichnung 2 (Rechnungsadresse)", nameof(BusinessPartner.AdditionalDeliveryTextInvoice2));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 162);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 162);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The invoice address validity range (163, 164) is typed Date, like the correspondence
            // address range at 27 and 28.
            cSVModelMapping = new CSVModelMapping("Adresse Gültig von (Rechnungsadresse)", nameof(BusinessPartner.ValidFromInvoice));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 163, DatevCSVFieldType.Date);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 163, DatevCSVFieldType.Date);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Adresse Gültig bis (Rechnungsadresse)", nameof(BusinessPartner.ValidToInvoice));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 164, DatevCSVFieldType.Date);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 164, DatevCSVFieldType.Date);
            this.CSVModelMappings.Add(cSVModelMapping);


            // Generates bank slots 6 to 10 starting at 165, 11 columns each, so slot 6 fills 165
            // to 175 and slot 10 fills 209 to 219. The slot number carried in the headers makes
            // GetBankDetailCSVValue read Banks entries at indices 5 to 9. These columns therefore
            // continue the same list used for slots 1 to 5 rather than a separate invoice bank
            // list.
            AddBanksMappings(165, 6, 10);

            #endregion

            #region Others...

            // Positions 220 onward are the remaining single columns, with one generated run for
            // SEPA mandate references.
            cSVModelMapping = new CSVModelMapping("Nummer Fremdsystem", nameof(BusinessPartner.ForeignSystemNumber));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 220);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 220);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The insolvency flag is typed Boolean, as is the various-account flag at 105.
            cSVModelMapping = new CSVModelMapping("Insolvent", nameof(BusinessPartner.IsInsolvent));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 221, DatevCSVFieldType.Boolean);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 221, DatevCSVFieldType.Boolean);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Generates 10 Text columns for SepaMandateReferences at 222 to 231, with headers
            // "SEPA - Mandatsreferenz1" to "SEPA - Mandatsreferenz10".
            this.AddFieldSequence("SEPA - Mandatsreferenz", 222, 10, DatevCSVFieldType.Text, nameof(BusinessPartner.SepaMandateReferences));

            // The linked open-item account at 232 is written as a Number.
            cSVModelMapping = new CSVModelMapping("Verknüpftes OPOS-Konto", nameof(BusinessPartner.CorrespondingCreditorAccount));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 232, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 232, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Dunning block (233) and payment block (235) are typed Date, while the direct debit
            // block between them uses BookingDate, so the two kinds of date go through different
            // formatting in the inherited writer.
            cSVModelMapping = new CSVModelMapping("Mahnsperre bis", nameof(BusinessPartner.DunningBlock));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 233, DatevCSVFieldType.Date);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 233, DatevCSVFieldType.Date);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Lastschriftensperre bis", nameof(BusinessPartner.DirectDebitBlock));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 234, DatevCSVFieldType.BookingDate);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 234, DatevCSVFieldType.BookingDate);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Zahlungssperre bis", nameof(BusinessPartner.TempPaymentBlock));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 235, DatevCSVFieldType.Date);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 235, DatevCSVFieldType.Date);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Positions 236 to 243 hold a fee calculation mode (Number) followed by three
            // two-decimal dunning fees, then the same shape again for the flat delay fees.
            cSVModelMapping = new CSVModelMapping("Gebührenberechnung", nameof(BusinessPartner.DunningFeesCalculationMode));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 236, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 236, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Mahngebühr 1", nameof(BusinessPartner.DunningFee1));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 237, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 237, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Mahngebühr 2", nameof(BusinessPartner.DunningFee2));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 238, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 238, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Mahngebühr 3", nameof(BusinessPartner.DunningFee3));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 239, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 239, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The flat-fee calculation mode at 240 is a Number, followed by three Decimal_2DPs
            // flat delay fees at 241 to 243.
            cSVModelMapping = new CSVModelMapping("Pauschalberechnung", nameof(BusinessPartner.FlatFeeCalculationMode));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 240, DatevCSVFieldType.Number);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 240, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Verzugspauschale 1", nameof(BusinessPartner.DelayFlatFee1));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 241, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 241, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Verzugspauschale 2", nameof(BusinessPartner.DelayFlatFee2));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 242, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 242, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Verzugspauschale 3", nameof(BusinessPartner.DelayFlatFee3));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, 243, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 243, DatevCSVFieldType.Decimal_2DPs);
            this.CSVModelMappings.Add(cSVModelMapping);


            // From 244 onward each mapping registers only a v7_00 entry. For v5_10 the last column
            // with position information is therefore 243.
            cSVModelMapping = new CSVModelMapping("Alternativer Suchname", nameof(BusinessPartner.AlternateSearchName));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 244);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Status is typed Number and, like the rest of this tail, exists only in format v7_00.
            cSVModelMapping = new CSVModelMapping("Status", nameof(BusinessPartner.Status));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 245, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Positions 246 to 249 pair a Number flag for a manually changed address with an
            // individual address text, first for the correspondence address and then for the
            // invoice address.
            cSVModelMapping = new CSVModelMapping("Anschrift manuell geändert (Korrespondenzadresse)", nameof(BusinessPartner.CorrespondenceAddressChangedManual));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 246, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Anschrift indviduell (Korrespondenzadresse)", nameof(BusinessPartner.IndividualCorrespondenceAddress));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 247);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Anschrift manuell geändert (Rechnungsadresse)", nameof(BusinessPartner.InvoiceAddressChangedManual));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 248, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Anschrift indviduell (Rechnungsadresse)", nameof(BusinessPartner.IndividualInvoiceAddress));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 249);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The debtor period calculation mode is untyped, whereas the dunning periods that
            // follow are Number columns.
            cSVModelMapping = new CSVModelMapping("Fristberechnung bei Debitor", nameof(BusinessPartner.DebtorPeriodCalculationMode));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 250);
            this.CSVModelMappings.Add(cSVModelMapping);

            // Dunning periods 1 to 3 (251 to 253) are separate scalar properties, not a generated
            // list.
            cSVModelMapping = new CSVModelMapping("Mahnfrist 1", nameof(BusinessPartner.DunningPeriodDays1));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 251, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Mahnfrist 2", nameof(BusinessPartner.DunningPeriodDays2));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 252, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            cSVModelMapping = new CSVModelMapping("Mahnfrist 3", nameof(BusinessPartner.DunningPeriodDays3));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 253, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            // The last dunning period at 254 is the final column of the v7_00 layout.
            cSVModelMapping = new CSVModelMapping("Letzte Frist", nameof(BusinessPartner.DunningPeriodDaysLast));
            AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, 254, DatevCSVFieldType.Number);
            this.CSVModelMappings.Add(cSVModelMapping);

            #endregion
        }

        #endregion

        #region private method(s)

        /// <summary>
        /// adds a csv field sequence definition to the mappings
        /// </summary>
        private void AddFieldSequence(string fieldPrefix, int startHeaderPosition, int count, DatevCSVFieldType datevCSVFieldType, string modelPropertyName)
        {
            // The position is decremented once before the loop because each pass increments before
            // use. With a start of 123, the first generated column lands on 123, not 124.
            startHeaderPosition -= 1;
            // The counter starts at 1 and is used both as the header suffix and as the loop bound.
            // A count of zero or below adds no mappings and leaves the position sequence
            // untouched.
            for (int i = 1; i <= count; i++)
            {
                startHeaderPosition += 1;

                // Every generated column shares the same model property name, so only the header
                // text, e.g. "Mahntext2", tells the columns apart when values are produced.
                CSVModelMapping cSVModelMapping = new CSVModelMapping(fieldPrefix + i.ToString(), modelPropertyName);
                // Setting MustBeSupportedByMethod marks the column as one whose value
                // HandlePropertyByMethod must supply. The list properties passed here are among
                // the four that method checks.
                cSVModelMapping.MustBeSupportedByMethod = true;

                // Both formats receive the same position and the caller's field type, so a
                // generated sequence always sits at identical columns in v5_10 and v7_00.
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition, datevCSVFieldType);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition, datevCSVFieldType);
                this.CSVModelMappings.Add(cSVModelMapping);
            }
        }

        /// <summary>
        /// adds bank details mapping definitions
        /// </summary>
        private void AddBanksMappings(int startHeaderPosition, int numberOfBankFrom, int numberOfBankTo)
        {
            // As in AddFieldSequence, the start is decremented so that the increment opening each
            // slot places the first column exactly at the given start position.
            startHeaderPosition -= 1;
            // The loop bounds are bank slot numbers, not counts. Slots 1 to 5 and 6 to 10 yield 5
            // slots of 11 columns each, and a from value larger than to adds nothing.
            for (int i = numberOfBankFrom; i <= numberOfBankTo; i++)
            {
                // Each slot advances the position 11 times: once here and ten times before the
                // following columns. Slot n therefore begins at start + 11 × (n − from).
                startHeaderPosition += 1;

                // The slot number is appended to the header text. GetBankDetailCSVValue relies on
                // that number to pick the Banks entry, so the header wording and numbering must
                // keep matching what GetEndingNumber can read.
                CSVModelMapping cSVModelMapping = new CSVModelMapping("Bankleitzahl " +  i.ToString(), nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition);
                this.CSVModelMappings.Add(cSVModelMapping);

                // The nine text columns of a slot (bank code through main-bank flag) are
                // registered without a field type, so the four-argument AddFieldVersionInfo form
                // applies.
                startHeaderPosition += 1;
                cSVModelMapping = new CSVModelMapping("Bankbezeichnung " + i.ToString(), nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition);
                this.CSVModelMappings.Add(cSVModelMapping);

                startHeaderPosition += 1;
                cSVModelMapping = new CSVModelMapping("Bankkonto-Nummer " + i.ToString(), nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition);
                this.CSVModelMappings.Add(cSVModelMapping);

                startHeaderPosition += 1;
                cSVModelMapping = new CSVModelMapping("Länderkennzeichen " + i.ToString(), nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition);
                this.CSVModelMappings.Add(cSVModelMapping);

                startHeaderPosition += 1;
                cSVModelMapping = new CSVModelMapping("IBAN-Nr. " + i.ToString(), nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition);
                this.CSVModelMappings.Add(cSVModelMapping);

                startHeaderPosition += 1;
                // The sixth column of every slot is an empty placeholder named "Leerfeld" with no
                // slot number. GetBankDetailCSVValue tests for this exact name before reading a
                // number from the header, because there is none to read.
                cSVModelMapping = new CSVModelMapping("Leerfeld", nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition);
                this.CSVModelMappings.Add(cSVModelMapping);

                startHeaderPosition += 1;
                cSVModelMapping = new CSVModelMapping("SWIFT-Code " + i.ToString(), nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition);
                this.CSVModelMappings.Add(cSVModelMapping);

                startHeaderPosition += 1;
                cSVModelMapping = new CSVModelMapping("Abw. Kontoinhaber " + i.ToString(), nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition);
                this.CSVModelMappings.Add(cSVModelMapping);

                startHeaderPosition += 1;
                cSVModelMapping = new CSVModelMapping("Kennz. Hauptbankverb. " + i.ToString(), nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition);
                this.CSVModelMappings.Add(cSVModelMapping);

                startHeaderPosition += 1;
                // In the validity headers the slot number sits in the middle, e.g. "Bankverb. 3
                // Gültig von". GetBankDetailCSVValue therefore matches them with Contains, since
                // StartsWith could not tell "von" and "bis" apart.
                cSVModelMapping = new CSVModelMapping("Bankverb. " + i.ToString() + " Gültig von", nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                // The two validity columns are the only bank columns typed Date.
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition, DatevCSVFieldType.Date);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition, DatevCSVFieldType.Date);
                this.CSVModelMappings.Add(cSVModelMapping);

                startHeaderPosition += 1;
                cSVModelMapping = new CSVModelMapping("Bankverb. " + i.ToString() + " Gültig bis", nameof(BusinessPartner.Banks));
                cSVModelMapping.MustBeSupportedByMethod = true;
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v5_10, 4, startHeaderPosition, DatevCSVFieldType.Date);
                AddFieldVersionInfo(cSVModelMapping, CSVFileFormatVersion.v7_00, 5, startHeaderPosition, DatevCSVFieldType.Date);
                this.CSVModelMappings.Add(cSVModelMapping);
            }
        }

        #endregion


        /// <summary>
        /// writes the file
        /// </summary>
        /// <returns>number of lines written</returns>
        public int WriteFile(string path, string fileName, FileHeader fileHeader, List<BusinessPartner> businessPartners)
        {
            // Validate runs on the header before the base WriteFile is reached, so any exception
            // it raises stops the call before anything is written.
            this.Validate(fileHeader, false);
            // Delegates to the inherited WriteFile with the mapping list built by
            // InitCSVModelMappings. The returned value is passed through unchanged as the number
            // of lines written.
            return this.WriteFile(path, fileName, fileHeader, this.CSVModelMappings, businessPartners);
        }

        /// <summary>
        /// retrieves the csv value of the business partner property that must be handled by a method
        /// </summary>
        /// <param name="cSVFieldInfo">specifies the non-common csv field and the business partner property</param>
        /// <param name="propertyToHandle">the business partner object</param>
        /// <returns>csv value</returns>
        private protected override string HandlePropertyByMethod(CSVFieldInfo cSVFieldInfo, Object propertyToHandle)
        {
            // Starts as an empty string, which is what is returned when none of the property
            // checks below assigns a value.
            string csvValue = "";
            bool methodImplemented = true;
            // The object handed in is the whole partner, not a single property value. A different
            // runtime type makes this cast throw InvalidCastException.
            BusinessPartner businessPartner = (BusinessPartner)propertyToHandle;
            // The checks compare against the four property names that AddFieldSequence and
            // AddBanksMappings flag with MustBeSupportedByMethod. These names are distinct, so at
            // most one branch runs for a given column.
            if (cSVFieldInfo.ModelPropertyName == nameof(BusinessPartner.DunningTexts))
            {
                // DunningTexts is a list of Int32 values, matching the Number type given to its
                // three columns. Picking the list item for the current column is left to
                // GetListItemCSVValue, which receives the field info.
                csvValue = GetListItemCSVValue<Int32>(businessPartner.DunningTexts, cSVFieldInfo);
                methodImplemented = true;
            }
            if (cSVFieldInfo.ModelPropertyName == nameof(BusinessPartner.SepaMandateReferences))
            {
                // SEPA mandate references and individual fields are string lists, matching the
                // Text type of their generated columns.
                csvValue = GetListItemCSVValue<string>(businessPartner.SepaMandateReferences, cSVFieldInfo);
                methodImplemented = true;
            }
            if (cSVFieldInfo.ModelPropertyName == nameof(BusinessPartner.IndividualFields))
            {
                csvValue = GetListItemCSVValue<string>(businessPartner.IndividualFields, cSVFieldInfo);
                methodImplemented = true;
            }
            if (cSVFieldInfo.ModelPropertyName == nameof(BusinessPartner.Banks))
            {
                // Bank columns need the per-slot and per-field lookup in GetBankDetailCSVValue
                // rather than the generic list helper, because each slot spans 11 columns that map
                // to different Bank properties.
                csvValue = GetBankDetailCSVValue(businessPartner.Banks, cSVFieldInfo);
                methodImplemented = true;
            }

            if (!methodImplemented)
            {
                throw new ApplicationException(string.Format(Resources.errMissingPropertyHandlingMethod, cSVFieldInfo.ModelPropertyName));
            }

            // The returned string is the already formatted cell value for this one column of this
            // one partner.
            return csvValue;
        }

        /// <summary>
        /// returns the csv value of a bank detail object
        /// </summary>
        private string GetBankDetailCSVValue(List<Bank> banks, CSVFieldInfo cSVFieldInfo)
        {
            // Every path below overwrites this value with a result of GetCSVValue, unless an
            // exception is thrown first.
            string csvValue = "";
            // The placeholder column inside each bank slot has no slot number. It is handled first
            // so that GetEndingNumber is never asked to read a number from it, and it is written
            // as an empty value of its field type.
            if (cSVFieldInfo.CSVFieldName == "Leerfeld")
            {
                csvValue = GetCSVValue(null, cSVFieldInfo.CSVFieldType);
            }
            else
            {
                // The number that GetEndingNumber returns for the header text is used as the
                // 1-based bank slot. For "IBAN-Nr. 7" the slot is 7.
                int? bankNumber = GetEndingNumber(cSVFieldInfo.CSVFieldName);
                // A missing number or a slot of zero or below cannot address a list entry, so it
                // raises an ApplicationException naming the header instead of writing a wrong
                // column.
                if (bankNumber is null || bankNumber <= 0)
                {
                    throw new ApplicationException(string.Format(Resources.errFieldInfoNoCouldNotBeExtracted, cSVFieldInfo.CSVFieldName));
                }

                // Converts the 1-based slot to a 0-based list index. Slot 7 becomes index 6, and
                // slots 6 to 10 of the invoice block reach indices 5 to 9 of the same Banks list.
                int bankItemListArrayIndex = Convert.ToInt32(bankNumber) - 1;
                // Equivalent to index < Count. With three banks (Count 3), slot 3 gives index 2
                // and is read, while slot 4 gives index 3 and falls through to the empty-value
                // branch. So a partner with fewer banks gets empty cells rather than an error.
                if (banks.Count - 1 >= bankItemListArrayIndex)
                {
                    // Index is known to be in range here, so the list access cannot throw for
                    // being out of bounds.
                    Bank bank = banks[bankItemListArrayIndex];
                    // Stays null if no header test below matches, in which case GetCSVValue
                    // receives null just as for a missing bank.
                    object fieldValue = null;
                    // The header tests are independent ifs. The prefixes "Bankleitzahl",
                    // "Bankbezeichnung", "Bankkonto-Nummer" and "Bankverb." differ, so for the
                    // headers generated by AddBanksMappings exactly one test matches. A new bank
                    // column needs a text that no existing test also matches.
                    if (cSVFieldInfo.CSVFieldName.StartsWith("Bankleitzahl"))
                    {
                        fieldValue = bank.BankCode;
                    }
                    if (cSVFieldInfo.CSVFieldName.StartsWith("Bankbezeichnung"))
                    {
                        fieldValue = bank.BankName;
                    }
                    if (cSVFieldInfo.CSVFieldName.StartsWith("Bankkonto-Nummer"))
                    {
                        fieldValue = bank.BankAccountNumber;
                    }
                    if (cSVFieldInfo.CSVFieldName.StartsWith("Länderkennzeichen"))
                    {
                        fieldValue = bank.CountryCode;
                    }
                    // Short prefixes are enough here: "IBAN" matches "IBAN-Nr. n" and "SWIFT"
                    // matches "SWIFT-Code n", and no other bank header starts with either.
                    if (cSVFieldInfo.CSVFieldName.StartsWith("IBAN"))
                    {
                        fieldValue = bank.Iban;
                    }
                    // The SWIFT column is filled from the Bic property of the bank.
                    if (cSVFieldInfo.CSVFieldName.StartsWith("SWIFT"))
                    {
                        fieldValue = bank.Bic;
                    }
                    if (cSVFieldInfo.CSVFieldName.StartsWith("Abw. Kontoinhaber"))
                    {
                        fieldValue = bank.DifferingAccountHolder;
                    }
                    // The prefix includes the trailing period so that it equals the start of the
                    // generated header "Kennz. Hauptbankverb. n".
                    if (cSVFieldInfo.CSVFieldName.StartsWith("Kennz. Hauptbankverb."))
                    {
                        fieldValue = bank.SignMaingBankingConnection;
                    }
                    // The validity headers start with "Bankverb." followed by the slot number, so
                    // they are matched by the suffix text instead of a prefix.
                    if (cSVFieldInfo.CSVFieldName.Contains("Gültig von"))
                    {
                        fieldValue = bank.ValidFrom;
                    }
                    if (cSVFieldInfo.CSVFieldName.Contains("Gültig bis"))
                    {
                        fieldValue = bank.ValidTo;
                    }
                    // Formatting to the column's field type happens once here for whichever
                    // property was chosen. For example, the validity dates go through the Date
                    // path and the text columns through the untyped default.
                    csvValue = GetCSVValue(fieldValue, cSVFieldInfo.CSVFieldType);

                }
                else
                {
                    // Slots beyond the end of the Banks list produce the same empty cell of the
                    // column's type as a null property value would.
                    csvValue = GetCSVValue(null, cSVFieldInfo.CSVFieldType);
                }
            }
            // Returns the formatted cell to HandlePropertyByMethod, which passes it back unchanged
            // as the value for this bank column.
            return csvValue;
        }
    }
}
