/*
 * Builds the column layout for a DATEV accounting batch CSV and writes lists of AccountingRecord
 * through it. InitCSVModelMappings fills the inherited CSVModelMappings list. Each entry pairs a
 * CSV header text with an AccountingRecord property name, or with none, and holds version entries
 * that give a number and a DatevCSVFieldType. WriteFile validates the header and hands those
 * mappings and the records to the base class overload. HandlePropertyByMethod overrides a base
 * hook and resolves only DocumentInfos and AdditionalInfos: it picks one AccountingRecordInfo by
 * the number at the end of the column name and returns its Type or Content as text.
 */
using System;
using System.Collections.Generic;
using Ixnovia.Company.Datev.Rewe.Model.V2;
using Ixnovia.Company.Datev.Rewe.Writer.Properties;

namespace Ixnovia.Company.Datev.Rewe.Writer
{
    /// <summary>
    /// Provides access to a DATEV Buchungsstapel file, which implements the DATEV EXTF file format with the Umsatzstapel format
    /// </summary>
    public class AccountingFileWriter : FileWriterAbstract
    {
        const string BelegInfoPrefix = "Beleginfo";
        const string ZusatzInfoPrefix = "Zusatzinfo";

        /// <summary>
        /// The Ctor which initializes specific CSV Mappings for this Rewe File Type
        /// </summary>
        public AccountingFileWriter()
        {

        }

        /// <summary>
        /// Initializes the CSV Field Model Mappings
        /// </summary>
        protected override void InitCSVModelMappings()
        {
            // Each mapping below pairs the CSV header text with the AccountingRecord property
            // name. It then gets one AddFieldVersionInfo entry per layout: v5_10 with 7, v7_00
            // with 9, and v7_00 with 12. The fourth argument follows the fieldN numbering, and the
            // optional last argument gives the DatevCSVFieldType for the value.
            var field1 = new CSVModelMapping("Umsatz (ohne Soll/Haben-Kz)", "Amount");
            // The header text marks this amount as excluding the Soll/Haben flag. That flag comes
            // from DebitCreditIdentifier in the next mapping, so the two columns have to be filled
            // consistently from the same record.
            AddFieldVersionInfo(field1, CSVFileFormatVersion.v5_10, 7, 1, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field1, CSVFileFormatVersion.v7_00, 9, 1, DatevCSVFieldType.Decimal_2DPs);
            // v7_00 appears twice, once with 9 and once with 12, and both entries share the column
            // number and type. A new column must get an entry for each of the two, or that
            // combination has no entry for it.
            AddFieldVersionInfo(field1, CSVFileFormatVersion.v7_00, 12, 1, DatevCSVFieldType.Decimal_2DPs);
            CSVModelMappings.Add(field1);

            // Spalte 2 im Header

            var field2 = new CSVModelMapping("Soll/Haben-Kennzeichen", "DebitCreditIdentifier");
            // The shorter call form is used here, so no DatevCSVFieldType is passed, unlike the
            // typed amount entries above.
            AddFieldVersionInfo(field2, CSVFileFormatVersion.v5_10, 7, 2);
            AddFieldVersionInfo(field2, CSVFileFormatVersion.v7_00, 9, 2);
            AddFieldVersionInfo(field2, CSVFileFormatVersion.v7_00, 12, 2);
            CSVModelMappings.Add(field2);

            // The currency code has no type argument. Basis-Umsatz and its currency in field5 and
            // field6 follow the same amount-then-currency order as fields 1 and 3.
            var field3 = new CSVModelMapping("WKZ Umsatz", "CurrencyCode");
            AddFieldVersionInfo(field3, CSVFileFormatVersion.v5_10, 7, 3);
            AddFieldVersionInfo(field3, CSVFileFormatVersion.v7_00, 9, 3);
            AddFieldVersionInfo(field3, CSVFileFormatVersion.v7_00, 12, 3);
            CSVModelMappings.Add(field3);

            var field4 = new CSVModelMapping("Kurs", "ExchangeRate");
            // The exchange rate is the only mapping typed Decimal_6DPs; the amounts use
            // Decimal_2DPs.
            AddFieldVersionInfo(field4, CSVFileFormatVersion.v5_10, 7, 4, DatevCSVFieldType.Decimal_6DPs);
            AddFieldVersionInfo(field4, CSVFileFormatVersion.v7_00, 9, 4, DatevCSVFieldType.Decimal_6DPs);
            AddFieldVersionInfo(field4, CSVFileFormatVersion.v7_00, 12, 4, DatevCSVFieldType.Decimal_6DPs);
            CSVModelMappings.Add(field4);

            // A second amount, typed Decimal_2DPs like Umsatz, with its own currency code in
            // field6.
            var field5 = new CSVModelMapping("Basis-Umsatz", "BaseAmount");
            AddFieldVersionInfo(field5, CSVFileFormatVersion.v5_10, 7, 5, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field5, CSVFileFormatVersion.v7_00, 9, 5, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field5, CSVFileFormatVersion.v7_00, 12, 5, DatevCSVFieldType.Decimal_2DPs);
            CSVModelMappings.Add(field5);

            var field6 = new CSVModelMapping("WKZ Basis-Umsatz", "BaseCurrencyCode");
            AddFieldVersionInfo(field6, CSVFileFormatVersion.v5_10, 7, 6);
            AddFieldVersionInfo(field6, CSVFileFormatVersion.v7_00, 9, 6);
            AddFieldVersionInfo(field6, CSVFileFormatVersion.v7_00, 12, 6);
            CSVModelMappings.Add(field6);

            var field7 = new CSVModelMapping("Konto", "AccountNo");
            AddFieldVersionInfo(field7, CSVFileFormatVersion.v5_10, 7, 7, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field7, CSVFileFormatVersion.v7_00, 9, 7, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field7, CSVFileFormatVersion.v7_00, 12, 7, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field7);

            // The header excludes the BU-Schlüssel, which is read from AccountingTransactionKey
            // and written in its own column by field9. Account and contra account are both typed
            // Number.
            var field8 = new CSVModelMapping("Gegenkonto (ohne BU-Schlüssel)", "ContraAccountNo");
            AddFieldVersionInfo(field8, CSVFileFormatVersion.v5_10, 7, 8, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field8, CSVFileFormatVersion.v7_00, 9, 8, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field8, CSVFileFormatVersion.v7_00, 12, 8, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field8);

            var field9 = new CSVModelMapping("BU-Schlüssel", "AccountingTransactionKey");
            AddFieldVersionInfo(field9, CSVFileFormatVersion.v5_10, 7, 9);
            AddFieldVersionInfo(field9, CSVFileFormatVersion.v7_00, 9, 9);
            AddFieldVersionInfo(field9, CSVFileFormatVersion.v7_00, 12, 9);
            CSVModelMappings.Add(field9);

            var field10 = new CSVModelMapping("Belegdatum", "Date");
            // Belegdatum is typed BookingDate in every layout. The later date columns such as
            // Leistungsdatum and KOST-Datum use the separate Date member.
            AddFieldVersionInfo(field10, CSVFileFormatVersion.v5_10, 7, 10, DatevCSVFieldType.BookingDate);
            AddFieldVersionInfo(field10, CSVFileFormatVersion.v7_00, 9, 10, DatevCSVFieldType.BookingDate);
            AddFieldVersionInfo(field10, CSVFileFormatVersion.v7_00, 12, 10, DatevCSVFieldType.BookingDate);
            CSVModelMappings.Add(field10);

            // Belegfeld 1 and 2 have no type argument and are fed from DocumentField1 and
            // DocumentField2.
            var field11 = new CSVModelMapping("Belegfeld 1", "DocumentField1");
            AddFieldVersionInfo(field11, CSVFileFormatVersion.v5_10, 7, 11);
            AddFieldVersionInfo(field11, CSVFileFormatVersion.v7_00, 9, 11);
            AddFieldVersionInfo(field11, CSVFileFormatVersion.v7_00, 12, 11);
            CSVModelMappings.Add(field11);

            var field12 = new CSVModelMapping("Belegfeld 2", "DocumentField2");
            AddFieldVersionInfo(field12, CSVFileFormatVersion.v5_10, 7, 12);
            AddFieldVersionInfo(field12, CSVFileFormatVersion.v7_00, 9, 12);
            AddFieldVersionInfo(field12, CSVFileFormatVersion.v7_00, 12, 12);
            CSVModelMappings.Add(field12);

            // Skonto uses the same two-decimal type as the amounts.
            var field13 = new CSVModelMapping("Skonto", "CashDiscount");
            AddFieldVersionInfo(field13, CSVFileFormatVersion.v5_10, 7, 13, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field13, CSVFileFormatVersion.v7_00, 9, 13, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field13, CSVFileFormatVersion.v7_00, 12, 13, DatevCSVFieldType.Decimal_2DPs);
            CSVModelMappings.Add(field13);

            var field14 = new CSVModelMapping("Buchungstext", "Text");
            AddFieldVersionInfo(field14, CSVFileFormatVersion.v5_10, 7, 14);
            AddFieldVersionInfo(field14, CSVFileFormatVersion.v7_00, 9, 14);
            AddFieldVersionInfo(field14, CSVFileFormatVersion.v7_00, 12, 14);
            CSVModelMappings.Add(field14);

            // From here on, several mappings have an empty model property name and IsNotSupported
            // set. They still get version entries and are added to CSVModelMappings, so their
            // columns keep their numbers in every layout even though no AccountingRecord property
            // is named for them.
            var field15 = new CSVModelMapping("Postensperre", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field15, CSVFileFormatVersion.v5_10, 7, 15, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field15, CSVFileFormatVersion.v7_00, 9, 15, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field15, CSVFileFormatVersion.v7_00, 12, 15, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field15);

            var field16 = new CSVModelMapping("Diverse Adressnummer", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field16, CSVFileFormatVersion.v5_10, 7, 16);
            AddFieldVersionInfo(field16, CSVFileFormatVersion.v7_00, 9, 16);
            AddFieldVersionInfo(field16, CSVFileFormatVersion.v7_00, 12, 16);
            CSVModelMappings.Add(field16);

            var field17 = new CSVModelMapping("Geschäftspartnerbank", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field17, CSVFileFormatVersion.v5_10, 7, 17, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field17, CSVFileFormatVersion.v7_00, 9, 17, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field17, CSVFileFormatVersion.v7_00, 12, 17, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field17);

            var field18 = new CSVModelMapping("Sachverhalt", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field18, CSVFileFormatVersion.v5_10, 7, 18, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field18, CSVFileFormatVersion.v7_00, 9, 18, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field18, CSVFileFormatVersion.v7_00, 12, 18, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field18);

            var field19 = new CSVModelMapping("Zinssperre", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field19, CSVFileFormatVersion.v5_10, 7, 19, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field19, CSVFileFormatVersion.v7_00, 9, 19, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field19, CSVFileFormatVersion.v7_00, 12, 19, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field19);

            // Beleglink ends the explicit run of columns 1 to 20, and the DocumentInfos block
            // below starts at 21.
            var field20 = new CSVModelMapping("Beleglink", "DocumentLink");
            AddFieldVersionInfo(field20, CSVFileFormatVersion.v5_10, 7, 20);
            AddFieldVersionInfo(field20, CSVFileFormatVersion.v7_00, 9, 20);
            AddFieldVersionInfo(field20, CSVFileFormatVersion.v7_00, 12, 20);
            CSVModelMappings.Add(field20);

            // Registers the Beleginfo Art/Inhalt columns for DocumentInfos, starting at 21 with 8
            // as second argument. GetAccountingRecordInfo later takes the number at the end of
            // each column name to choose the list entry. It throws if no positive number is found,
            // so the names built here must end in one.
            AddCSVInfoFieldMappings(21, 8, "Beleginfo - Art ",
                                    "Beleginfo - Inhalt ", "DocumentInfos",
                                    CSVFileFormatVersion.v5_10, 7);

            // The DocumentInfos block is registered once per layout, because each call takes a
            // single version and a single 9, 7 or 12 value.
            AddCSVInfoFieldMappings(21, 8, "Beleginfo - Art ",
                                    "Beleginfo - Inhalt ", "DocumentInfos",
                                    CSVFileFormatVersion.v7_00, 9);

            AddCSVInfoFieldMappings(21, 8, "Beleginfo - Art ",
                                    "Beleginfo - Inhalt ", "DocumentInfos",
                                    CSVFileFormatVersion.v7_00, 12);

            // Explicit numbering resumes at 37, leaving 21 through 36 to the DocumentInfos calls.
            // That is 16 columns, matching 8 Art/Inhalt pairs.
            var field37 = new CSVModelMapping("KOST1 - Kostenstelle", "Cost1Field");
            AddFieldVersionInfo(field37, CSVFileFormatVersion.v5_10, 7, 37);
            AddFieldVersionInfo(field37, CSVFileFormatVersion.v7_00, 9, 37);
            AddFieldVersionInfo(field37, CSVFileFormatVersion.v7_00, 12, 37);
            CSVModelMappings.Add(field37);

            var field38 = new CSVModelMapping("KOST2 - Kostenstelle", "Cost2Field");
            AddFieldVersionInfo(field38, CSVFileFormatVersion.v5_10, 7, 38);
            AddFieldVersionInfo(field38, CSVFileFormatVersion.v7_00, 9, 38);
            AddFieldVersionInfo(field38, CSVFileFormatVersion.v7_00, 12, 38);
            CSVModelMappings.Add(field38);

            // Kost-Menge is the only mapping whose type changes between layouts: Decimal_2DPs for
            // v5_10, but Decimal_4DPs for both v7_00 entries.
            var field39 = new CSVModelMapping("Kost-Menge", "CostQuantity");
            AddFieldVersionInfo(field39, CSVFileFormatVersion.v5_10, 7, 39, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field39, CSVFileFormatVersion.v7_00, 9, 39, DatevCSVFieldType.Decimal_4DPs);
            AddFieldVersionInfo(field39, CSVFileFormatVersion.v7_00, 12, 39, DatevCSVFieldType.Decimal_4DPs);
            CSVModelMappings.Add(field39);

            // This mapping has no entry for v7_00 with 12. That combination uses field40a, which
            // has its own header text but reads the same EuVatIdDestination property. The header
            // can therefore differ per layout while the value source stays the same.
            var field40 = new CSVModelMapping("EU-Land u. UStID", "EuVatIdDestination");
            AddFieldVersionInfo(field40, CSVFileFormatVersion.v5_10, 7, 40);
            AddFieldVersionInfo(field40, CSVFileFormatVersion.v7_00, 9, 40);
            CSVModelMappings.Add(field40);

            var field40a = new CSVModelMapping("EU-Land u. UStID (Bestimmung)", "EuVatIdDestination");
            AddFieldVersionInfo(field40a, CSVFileFormatVersion.v7_00, 12, 40);
            CSVModelMappings.Add(field40a);

            // Same split as field40: field41a supplies the header text for v7_00 with 12, and both
            // read EuTaxRateDestination as Decimal_2DPs.
            var field41 = new CSVModelMapping("EU-Steuersatz", "EuTaxRateDestination");
            AddFieldVersionInfo(field41, CSVFileFormatVersion.v5_10, 7, 41, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field41, CSVFileFormatVersion.v7_00, 9, 41, DatevCSVFieldType.Decimal_2DPs);
            CSVModelMappings.Add(field41);

            var field41a = new CSVModelMapping("EU-Steuersatz (Bestimmung)", "EuTaxRateDestination");
            AddFieldVersionInfo(field41a, CSVFileFormatVersion.v7_00, 12, 41, DatevCSVFieldType.Decimal_2DPs);
            CSVModelMappings.Add(field41a);

            var field42 = new CSVModelMapping("Abw. Versteuerungsart", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field42, CSVFileFormatVersion.v5_10, 7, 42);
            AddFieldVersionInfo(field42, CSVFileFormatVersion.v7_00, 9, 42);
            AddFieldVersionInfo(field42, CSVFileFormatVersion.v7_00, 12, 42);
            CSVModelMappings.Add(field42);

            var field43 = new CSVModelMapping("Sachverhalt L+L", "CasesRelatedToGoodsAndServices");
            AddFieldVersionInfo(field43, CSVFileFormatVersion.v5_10, 7, 43, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field43, CSVFileFormatVersion.v7_00, 9, 43, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field43, CSVFileFormatVersion.v7_00, 12, 43, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field43);

            var field44 = new CSVModelMapping("Funktionsergänzung L+L", "AdditionalFunctionsForGoodsAndServices");
            AddFieldVersionInfo(field44, CSVFileFormatVersion.v5_10, 7, 44, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field44, CSVFileFormatVersion.v7_00, 9, 44, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field44, CSVFileFormatVersion.v7_00, 12, 44, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field44);

            // The three BU 49 columns are unsupported but typed Number, so each still carries a
            // field type as well as its number.
            var field45 = new CSVModelMapping("BU 49 Hauptfunktionstyp", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field45, CSVFileFormatVersion.v5_10, 7, 45, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field45, CSVFileFormatVersion.v7_00, 9, 45, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field45, CSVFileFormatVersion.v7_00, 12, 45, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field45);

            var field46 = new CSVModelMapping("BU 49 Hauptfunktionsnummer", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field46, CSVFileFormatVersion.v5_10, 7, 46, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field46, CSVFileFormatVersion.v7_00, 9, 46, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field46, CSVFileFormatVersion.v7_00, 12, 46, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field46);

            var field47 = new CSVModelMapping("BU 49 Funktionsergänzung", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field47, CSVFileFormatVersion.v5_10, 7, 47, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field47, CSVFileFormatVersion.v7_00, 9, 47, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field47, CSVFileFormatVersion.v7_00, 12, 47, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field47);

            // AdditionalInfos is handled like DocumentInfos, starting at 48 with 20 as second
            // argument. The explicit mappings resume at 88, which is 48 plus 40 columns, or 20
            // Art/Inhalt pairs. The Inhalt header text lacks the space before the hyphen. This
            // does not affect which value is read, because GetAccountingRecordInfo only looks for
            // the substrings Art and Inhalt.
            AddCSVInfoFieldMappings(48, 20, "Zusatzinformation - Art ",
                                    "Zusatzinformation- Inhalt ", "AdditionalInfos",
                                    CSVFileFormatVersion.v5_10, 7);
            AddCSVInfoFieldMappings(48, 20, "Zusatzinformation - Art ",
                                    "Zusatzinformation- Inhalt ", "AdditionalInfos",
                                    CSVFileFormatVersion.v7_00, 9);
            AddCSVInfoFieldMappings(48, 20, "Zusatzinformation - Art ",
                                    "Zusatzinformation- Inhalt ", "AdditionalInfos",
                                    CSVFileFormatVersion.v7_00, 12);

            var field88 = new CSVModelMapping("Stück", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field88, CSVFileFormatVersion.v5_10, 7, 88, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field88, CSVFileFormatVersion.v7_00, 9, 88, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field88, CSVFileFormatVersion.v7_00, 12, 88, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field88);

            var field89 = new CSVModelMapping("Gewicht", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field89, CSVFileFormatVersion.v5_10, 7, 89, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field89, CSVFileFormatVersion.v7_00, 9, 89, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field89, CSVFileFormatVersion.v7_00, 12, 89, DatevCSVFieldType.Decimal_2DPs);
            CSVModelMappings.Add(field89);

            var field90 = new CSVModelMapping("Zahlweise", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field90, CSVFileFormatVersion.v5_10, 7, 90, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field90, CSVFileFormatVersion.v7_00, 9, 90, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field90, CSVFileFormatVersion.v7_00, 12, 90, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field90);

            var field91 = new CSVModelMapping("Forderungsart", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field91, CSVFileFormatVersion.v5_10, 7, 91);
            AddFieldVersionInfo(field91, CSVFileFormatVersion.v7_00, 9, 91);
            AddFieldVersionInfo(field91, CSVFileFormatVersion.v7_00, 12, 91);
            CSVModelMappings.Add(field91);

            var field92 = new CSVModelMapping("Veranlagungsjahr", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field92, CSVFileFormatVersion.v5_10, 7, 92, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field92, CSVFileFormatVersion.v7_00, 9, 92, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field92, CSVFileFormatVersion.v7_00, 12, 92, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field92);

            var field93 = new CSVModelMapping("Zugeordnete Fälligkeit", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field93, CSVFileFormatVersion.v5_10, 7, 93, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field93, CSVFileFormatVersion.v7_00, 9, 93, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field93, CSVFileFormatVersion.v7_00, 12, 93, DatevCSVFieldType.Date);
            CSVModelMappings.Add(field93);

            var field94 = new CSVModelMapping("Skontotyp", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field94, CSVFileFormatVersion.v5_10, 7, 94, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field94, CSVFileFormatVersion.v7_00, 9, 94, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field94, CSVFileFormatVersion.v7_00, 12, 94, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field94);

            var field95 = new CSVModelMapping("Auftragsnummer", "OrderNumber");
            AddFieldVersionInfo(field95, CSVFileFormatVersion.v5_10, 7, 95);
            AddFieldVersionInfo(field95, CSVFileFormatVersion.v7_00, 9, 95);
            AddFieldVersionInfo(field95, CSVFileFormatVersion.v7_00, 12, 95);
            CSVModelMappings.Add(field95);

            // Buchungstyp is split like field40: field96 covers v5_10 and v7_00 with 9, while
            // field96a carries the header text for v7_00 with 12.
            var field96 = new CSVModelMapping("Buchungstyp", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field96, CSVFileFormatVersion.v5_10, 7, 96);
            AddFieldVersionInfo(field96, CSVFileFormatVersion.v7_00, 9, 96);
            CSVModelMappings.Add(field96);

            var field96a = new CSVModelMapping("Buchungstyp (Anzahlungen)", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field96a, CSVFileFormatVersion.v7_00, 12, 96);
            CSVModelMappings.Add(field96a);

            // Here the split runs the other way. field97 covers only v5_10, and field97a, whose
            // header writes USt with a capital S, covers both v7_00 entries.
            var field97 = new CSVModelMapping("Ust-Schlüssel (Anzahlungen)", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field97, CSVFileFormatVersion.v5_10, 7, 97, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field97);

            var field97a = new CSVModelMapping("USt-Schlüssel (Anzahlungen)", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field97a, CSVFileFormatVersion.v7_00, 9, 97, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field97a, CSVFileFormatVersion.v7_00, 12, 97, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field97a);

            var field98 = new CSVModelMapping("EU-Land (Anzahlungen)", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field98, CSVFileFormatVersion.v5_10, 7, 98);
            AddFieldVersionInfo(field98, CSVFileFormatVersion.v7_00, 9, 98);
            AddFieldVersionInfo(field98, CSVFileFormatVersion.v7_00, 12, 98);
            CSVModelMappings.Add(field98);

            var field99 = new CSVModelMapping("Sachverhalt L+L (Anzahlungen)", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field99, CSVFileFormatVersion.v5_10, 7, 99, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field99, CSVFileFormatVersion.v7_00, 9, 99, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field99, CSVFileFormatVersion.v7_00, 12, 99, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field99);

            var field100 = new CSVModelMapping("EU-Steuersatz (Anzahlungen)", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field100, CSVFileFormatVersion.v5_10, 7, 100, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field100, CSVFileFormatVersion.v7_00, 9, 100, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field100, CSVFileFormatVersion.v7_00, 12, 100, DatevCSVFieldType.Decimal_2DPs);
            CSVModelMappings.Add(field100);

            var field101 = new CSVModelMapping("Erlöskonto (Anzahlungen)", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field101, CSVFileFormatVersion.v5_10, 7, 101, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field101, CSVFileFormatVersion.v7_00, 9, 101, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field101, CSVFileFormatVersion.v7_00, 12, 101, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field101);

            var field102 = new CSVModelMapping("Herkunft-Kz", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field102, CSVFileFormatVersion.v5_10, 7, 102);
            AddFieldVersionInfo(field102, CSVFileFormatVersion.v7_00, 9, 102);
            AddFieldVersionInfo(field102, CSVFileFormatVersion.v7_00, 12, 102);
            CSVModelMappings.Add(field102);

            var field103 = new CSVModelMapping("Leerfeld", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field103, CSVFileFormatVersion.v5_10, 7, 103);
            AddFieldVersionInfo(field103, CSVFileFormatVersion.v7_00, 9, 103);
            AddFieldVersionInfo(field103, CSVFileFormatVersion.v7_00, 12, 103);
            CSVModelMappings.Add(field103);

            // KOST-Datum is the first supported mapping typed Date. Unsupported ones such as
            // Zugeordnete Fälligkeit at 93 already use that type.
            var field104= new CSVModelMapping("KOST-Datum", "CostDate");
            AddFieldVersionInfo(field104, CSVFileFormatVersion.v5_10, 7, 104, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field104, CSVFileFormatVersion.v7_00, 9, 104, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field104, CSVFileFormatVersion.v7_00, 12, 104, DatevCSVFieldType.Date);
            CSVModelMappings.Add(field104);

            // field105 holds the v5_10 header text and field105a the header for both v7_00
            // entries; both read SepaMandateReference.
            var field105 = new CSVModelMapping("Mandatsreferenz", "SepaMandateReference");
            AddFieldVersionInfo(field105, CSVFileFormatVersion.v5_10, 7, 105);
            CSVModelMappings.Add(field105);

            var field105a= new CSVModelMapping("SEPA-Mandatsreferenz", "SepaMandateReference");
            AddFieldVersionInfo(field105a, CSVFileFormatVersion.v7_00, 9, 105);
            AddFieldVersionInfo(field105a, CSVFileFormatVersion.v7_00, 12, 105);
            CSVModelMappings.Add(field105a);

            var field106 = new CSVModelMapping("Skontosperre", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field106, CSVFileFormatVersion.v5_10, 7, 106, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field106, CSVFileFormatVersion.v7_00, 9, 106, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field106, CSVFileFormatVersion.v7_00, 12, 106, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field106);

            var field107 = new CSVModelMapping("Gesellschaftername", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field107, CSVFileFormatVersion.v5_10, 7, 107);
            AddFieldVersionInfo(field107, CSVFileFormatVersion.v7_00, 9, 107);
            AddFieldVersionInfo(field107, CSVFileFormatVersion.v7_00, 12, 107);
            CSVModelMappings.Add(field107);

            var field108 = new CSVModelMapping("Beteiligtennummer", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field108, CSVFileFormatVersion.v5_10, 7, 108, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field108, CSVFileFormatVersion.v7_00, 9, 108, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field108, CSVFileFormatVersion.v7_00, 12, 108, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field108);

            var field109 = new CSVModelMapping("Identifikationsnummer", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field109, CSVFileFormatVersion.v5_10, 7, 109);
            AddFieldVersionInfo(field109, CSVFileFormatVersion.v7_00, 9, 109);
            AddFieldVersionInfo(field109, CSVFileFormatVersion.v7_00, 12, 109);
            CSVModelMappings.Add(field109);

            var field110 = new CSVModelMapping("Zeichnernummer", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field110, CSVFileFormatVersion.v5_10, 7, 110);
            AddFieldVersionInfo(field110, CSVFileFormatVersion.v7_00, 9, 110);
            AddFieldVersionInfo(field110, CSVFileFormatVersion.v7_00, 12, 110);
            CSVModelMappings.Add(field110);

            var field111 = new CSVModelMapping("Postensperre bis", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field111, CSVFileFormatVersion.v5_10, 7, 111, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field111, CSVFileFormatVersion.v7_00, 9, 111, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field111, CSVFileFormatVersion.v7_00, 12, 111, DatevCSVFieldType.Date);
            CSVModelMappings.Add(field111);

            var field112 = new CSVModelMapping("Bezeichnung SoBil-Sachverhalt", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field112, CSVFileFormatVersion.v5_10, 7, 112);
            AddFieldVersionInfo(field112, CSVFileFormatVersion.v7_00, 9, 112);
            AddFieldVersionInfo(field112, CSVFileFormatVersion.v7_00, 12, 112);
            CSVModelMappings.Add(field112);

            var field113 = new CSVModelMapping("Kennzeichen SoBil-Buchung", "") { IsNotSupported = true, };
            AddFieldVersionInfo(field113, CSVFileFormatVersion.v5_10, 7, 113, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field113, CSVFileFormatVersion.v7_00, 9, 113, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field113, CSVFileFormatVersion.v7_00, 12, 113, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field113);

            // Festschreibung reads Committed and is typed Number in all three layouts.
            var field114 = new CSVModelMapping("Festschreibung", "Committed");
            AddFieldVersionInfo(field114, CSVFileFormatVersion.v5_10, 7, 114, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field114, CSVFileFormatVersion.v7_00, 9, 114, DatevCSVFieldType.Number);
            AddFieldVersionInfo(field114, CSVFileFormatVersion.v7_00, 12, 114, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field114);

            // Leistungsdatum and the tax-period date in field116 are typed Date for every layout,
            // unlike the BookingDate type of Belegdatum.
            var field115 = new CSVModelMapping("Leistungsdatum", "DeliveryDate");
            AddFieldVersionInfo(field115, CSVFileFormatVersion.v5_10, 7, 115, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field115, CSVFileFormatVersion.v7_00, 9, 115, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field115, CSVFileFormatVersion.v7_00, 12, 115, DatevCSVFieldType.Date);
            CSVModelMappings.Add(field115);

            var field116 = new CSVModelMapping("Datum Zuord. Steuerperiode", "TaxPeriodDate");
            AddFieldVersionInfo(field116, CSVFileFormatVersion.v5_10, 7, 116, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field116, CSVFileFormatVersion.v7_00, 9, 116, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field116, CSVFileFormatVersion.v7_00, 12, 116, DatevCSVFieldType.Date);
            CSVModelMappings.Add(field116);

            // Fälligkeit through Land have entries for both v7_00 layouts and none for v5_10, so
            // these columns exist only in the v7_00 layouts.
            var field117 = new CSVModelMapping("Fälligkeit", "DueDate");
            AddFieldVersionInfo(field117, CSVFileFormatVersion.v7_00, 9, 117, DatevCSVFieldType.Date);
            AddFieldVersionInfo(field117, CSVFileFormatVersion.v7_00, 12, 117, DatevCSVFieldType.Date);
            CSVModelMappings.Add(field117);

            // Generalumkehr reads GeneralReversal with no type argument.
            var field118 = new CSVModelMapping("Generalumkehr (GU)", "GeneralReversal");
            AddFieldVersionInfo(field118, CSVFileFormatVersion.v7_00, 9, 118);
            AddFieldVersionInfo(field118, CSVFileFormatVersion.v7_00, 12, 118);
            CSVModelMappings.Add(field118);

            // Steuersatz reads VATRate as Decimal_2DPs.
            var field119 = new CSVModelMapping("Steuersatz", "VATRate");
            AddFieldVersionInfo(field119, CSVFileFormatVersion.v7_00, 9, 119, DatevCSVFieldType.Decimal_2DPs);
            AddFieldVersionInfo(field119, CSVFileFormatVersion.v7_00, 12, 119, DatevCSVFieldType.Decimal_2DPs);
            CSVModelMappings.Add(field119);

            var field120 = new CSVModelMapping("Land", "Country");
            AddFieldVersionInfo(field120, CSVFileFormatVersion.v7_00, 9, 120);
            AddFieldVersionInfo(field120, CSVFileFormatVersion.v7_00, 12, 120);
            CSVModelMappings.Add(field120);

            // Abrechnungsreferenz through EU-Steuersatz (Ursprung) are registered only for v7_00
            // with 12. This is also the layout that uses the Bestimmung header texts for the EU
            // fields at 40 and 41.
            var field121 = new CSVModelMapping("Abrechnungsreferenz", "PaymentReference");
            AddFieldVersionInfo(field121, CSVFileFormatVersion.v7_00, 12, 121);
            CSVModelMappings.Add(field121);

            // BVV-Position is typed Number and reads BAPosition.
            var field122 = new CSVModelMapping("BVV-Position", "BAPosition");
            AddFieldVersionInfo(field122, CSVFileFormatVersion.v7_00, 12, 122, DatevCSVFieldType.Number);
            CSVModelMappings.Add(field122);

            // This is the origin counterpart of field40a. EuVatIdOrigin sits at 123 only in the
            // v7_00/12 layout, while the destination value stays at 40.
            var field123 = new CSVModelMapping("EU-Land u. UStID (Ursprung)", "EuVatIdOrigin");
            AddFieldVersionInfo(field123, CSVFileFormatVersion.v7_00, 12, 123);
            CSVModelMappings.Add(field123);

            // Typed Decimal_2DPs like its destination counterpart field41a, and registered for the
            // same single layout as the other columns from 121 on.
            var field124 = new CSVModelMapping("EU-Steuersatz (Ursprung)", "EuTaxRateOrigin");
            AddFieldVersionInfo(field124, CSVFileFormatVersion.v7_00, 12, 124, DatevCSVFieldType.Decimal_2DPs);
            CSVModelMappings.Add(field124);
        }

        /// <summary>
        /// Writes a new file with the given meta data header and the accounting records file content
        /// </summary>
        /// <param name="path">The output path</param>
        /// <param name="fileName">The file name for the output file</param>
        /// <param name="fileHeader">The file header with the meta data</param>
        /// <param name="accountingRecords">The accounting records which are part of the file</param>
        /// <returns></returns>
        public int WriteFile(string path, string fileName, FileHeader fileHeader,
                             List<AccountingRecord> accountingRecords)
        {
            // Validation runs before the base overload is called, with true as second argument.
            // The header is therefore checked before any mapping or record is handed to the
            // writing code.
            Validate(fileHeader, true);
            // Passes the mappings built in InitCSVModelMappings, together with the records, to the
            // base overload and returns its int result unchanged. The records list is passed on
            // with no null or empty check here.
            return WriteFile(path, fileName, fileHeader, CSVModelMappings, accountingRecords);
        }

        // Behandelt die augewählte Methode um einen Wert aus dem Model in die csv zu zerlegen
        private protected override string HandlePropertyByMethod(CSVFieldInfo cSVFieldInfo, object propertyToHandle)
        {
            // csvValue starts empty and propertyFound starts false. If neither branch below
            // matches, the flag stays false and the method throws instead of returning the empty
            // string.
            var csvValue = "";
            // propertyToHandle is cast directly to AccountingRecord just below, so any other
            // object type raises InvalidCastException before a column name is looked at.
            var propertyFound = false;

            // Umwandeln wg der type en property
            var accountingRecord = (AccountingRecord)propertyToHandle;

            // handling der DocmentInfos
            if (cSVFieldInfo.ModelPropertyName == "DocumentInfos")
            {
                // The value from GetPropertyValue is cast directly to List<AccountingRecordInfo>,
                // so DocumentInfos must hold that list type. The list is then passed to
                // GetAccountingRecordInfo, which picks one entry by the column's trailing number.
                var beleginfos =
                    (List<AccountingRecordInfo>)
                    GetPropertyValue(accountingRecord, cSVFieldInfo.ModelPropertyName);
                csvValue = GetAccountingRecordInfo(beleginfos, cSVFieldInfo);
                propertyFound = true;
            }

            // Repeats the DocumentInfos branch for AdditionalInfos. Both are separate if
            // statements, but the two names differ, so at most one matches per call.
            if (cSVFieldInfo.ModelPropertyName == "AdditionalInfos")
            {
                var beleginfos =
                    (List<AccountingRecordInfo>)
                    GetPropertyValue(accountingRecord, cSVFieldInfo.ModelPropertyName);
                csvValue = GetAccountingRecordInfo(beleginfos, cSVFieldInfo);
                propertyFound = true;
            }

            // Any ModelPropertyName other than the two above ends here. The resource message
            // errMissingPropertyHandlingMethod is formatted with that name and thrown as an
            // ApplicationException.
            if (!propertyFound)
            {
                throw new ApplicationException(
                    String.Format(Resources.errMissingPropertyHandlingMethod, cSVFieldInfo.ModelPropertyName));
            }
            // For the two handled names, this is the formatted text from GetAccountingRecordInfo,
            // returned without further change.
            return csvValue;
        }

        // Hilfmethode um auf eine Beleginfo zuzugreifen
        private string GetAccountingRecordInfo(List<AccountingRecordInfo> accountingRecordInfos,
                                               CSVFieldInfo cSVFieldInfo)
        {
            // The trailing number of the CSV column name decides which list entry this column
            // shows; the result can be null, as the check below shows.
            var endingNumber =
                GetEndingNumber(cSVFieldInfo.CSVFieldName);

            // Null, zero and negative values are rejected with an ApplicationException naming the
            // column. The number is used as a one-based index below, and 0 would become -1.
            if (endingNumber == null || endingNumber <= 0)
            {
                throw new ApplicationException(String.Format(Resources.errFieldInfoNoCouldNotBeExtracted,
                                                             cSVFieldInfo.CSVFieldName));
            }

            // Converts the one-based column number to a zero-based list index. For a column ending
            // in 3, number is 2, which addresses the third AccountingRecordInfo.
            var number = Convert.ToInt32(endingNumber) - 1;

            // value stays null when the list has no entry at that index or when the column name
            // contains neither Art nor Inhalt. That null is still passed to GetCSVValue.
            string value = null;

            // delegaliere auf die beleginfo
            if (accountingRecordInfos.Count - 1 >= number)
            {
                // Reached only when Count - 1 >= number. With 2 infos and number 2, the test 1 >=
                // 2 fails, and the column is written from null rather than throwing.
                // accountingRecordInfos must not be null, because Count is read without a check.
                var beleginfo = accountingRecordInfos[number];
                // Contains is an ordinal, case-sensitive substring test, so the header texts
                // decide the choice. Both Beleginfo - Art and Zusatzinformation - Art contain Art,
                // and neither Inhalt text does.
                if (cSVFieldInfo.CSVFieldName.Contains("Art"))
                {
                    value = beleginfo.Type;
                }
                // This is a separate if, not an else. A name containing both substrings would end
                // with Content, because this check runs second.
                if (cSVFieldInfo.CSVFieldName.Contains("Inhalt"))
                {
                    value = beleginfo.Content;
                }
            }

            // The chosen Type or Content is always formatted as DatevCSVFieldType.Text, whatever
            // field type cSVFieldInfo carries.
            return GetCSVValue(value, DatevCSVFieldType.Text);
        }
    }
}
