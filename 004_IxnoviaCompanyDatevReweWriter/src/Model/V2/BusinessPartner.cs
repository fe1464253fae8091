/*
 * Carries one debtor or creditor as settable properties with no logic of its own, for the
 * BusinessPartnersFileWriter named in the class summary to read. Scalar details are strings or
 * nullable numbers and dates, so an unset value stays null, while the two bool flags and AccountNo
 * always hold a value. Repeating data is kept either in lists that start empty (bank connections,
 * dunning texts, individual fields, mandate references) or in numbered slot properties. A second
 * address block, the properties ending in Invoice, mirrors the correspondence address.
 */
using System;
using System.Collections.Generic;

namespace Ixnovia.Company.Datev.Rewe.Model.V2
{
    /// <summary>
    /// A debtor or creditor (Debitoren/Kreditoren) with the properties the BusinessPartnersFileWriter writes
    /// </summary>
    public class BusinessPartner
    {
        /// <summary>
        /// AccountNo is a plain int, so a partner never given a number keeps 0; the class itself
        /// does not check it.
        /// </summary>
        public int AccountNo { get; set; }
        /// <summary>
        /// Three name groups sit side by side: enterprise, living person with first name and
        /// surname, and not specified. The class enforces no choice among them, so any combination
        /// can be filled.
        /// </summary>
        public string NameEnterprise { get; set; }
        public string EnterprisePurpose { get; set; }
        public string NameLivingPerson { get; set; }
        public string SurNameLivingPerson { get; set; }
        public string NameNotSpecified { get; set; }
        public string AddressItemType { get; set; }
        public string Caption { get; set; }
        public string EuCountry { get; set; }
        public string EuVatId { get; set; }
        public string CorrespondenceTitle { get; set; }
        public string Degree { get; set; }
        public string TitleOfNobility { get; set; }
        public string NamePrefix { get; set; }
        public string AddressType { get; set; }
        public string Street { get; set; }
        public string PostOfficeBox { get; set; }
        public string PostalCode { get; set; }
        public string City { get; set; }
        public string CountryCode { get; set; }
        public string IndividualShippingInformation { get; set; }
        public string AddressAppendix { get; set; }
        public string AdditionalCorrespondenceTitle { get; set; }
        public string AdditionalDeliveryText1 { get; set; }
        public string AdditionalDeliveryText2 { get; set; }
        /// <summary>
        /// A nullable int rather than a bool, so unset (null) stays distinct from 0. The ValidFrom
        /// and ValidTo below belong to this address, while the invoice block has its own dates.
        /// </summary>
        public int? IsCorrespondenceAddress { get; set; }
        public DateTime? ValidFrom { get; set; }
        public DateTime? ValidTo { get; set; }
        /// <summary>
        /// Each communication channel pairs a value with a Remarks string; the two are independent
        /// and either may be set alone.
        /// </summary>
        public string TelephoneNumber { get; set; }
        public string TelephoneNumberRemarks { get; set; }
        public string TelephoneNumberManagement { get; set; }
        public string TelephoneNumberManagementRemarks { get; set; }
        public string EMailAddress { get; set; }
        public string EMailAddressRemarks { get; set; }
        public string WebSite { get; set; }
        public string WebSiteRemarks { get; set; }
        public string TelefaxNumber { get; set; }
        public string TelefaxNumberRemarks { get; set; }
        public string OtherCommunicationNumber { get; set; }
        public string OtherCommunicationNumberRemarks { get; set; }
        /// <summary>
        /// Starts empty, not null. The Bank summary speaks of connections 1 to 10, but this list
        /// itself sets no upper count.
        /// </summary>
        public List<Bank> Banks { get; set; } = new List<Bank>();
        public string Salutation { get; set; }
        public string ComplimentaryClose { get; set; }
        public string CustomerNumber { get; set; }
        public string TaxNumber { get; set; }
        public int? LanguageID { get; set; }
        public string ContactPerson { get; set; }
        public string Deputy { get; set; }
        public string Clerk { get; set; }
        /// <summary>
        /// A plain bool, so unset means false with no separate unknown state, unlike the nullable
        /// int flags; IsInsolvent behaves the same way.
        /// </summary>
        public bool IsVariousAccount { get; set; }
        public int? OutputDestination { get; set; }
        public string CurrencyManagement { get; set; }
        /// <summary>
        /// CreditLimit is an int? while DunningLimitAmount below is a decimal?, so a credit limit
        /// holds whole numbers only.
        /// </summary>
        public int? CreditLimit { get; set; }
        public int? TermOfPaymentId { get; set; }
        public int? DueDays { get; set; }
        public decimal? CashDiscountRate { get; set; }
        /// <summary>
        /// Creditor payment terms use numbered slots 1, 2, 4 and 5, each a due-day count with a
        /// discount rate; slot 3 is CreditorGrossDays3 and has no rate.
        /// </summary>
        public int? CreditorDueDays1 { get; set; }
        public decimal? CreditorCashDiscountRate1 { get; set; }
        public int? CreditorDueDays2 { get; set; }
        public decimal? CreditorCashDiscountRate2 { get; set; }
        public int? CreditorGrossDays3 { get; set; }
        public int? CreditorDueDays4 { get; set; }
        public decimal? CreditorCashDiscountRate4 { get; set; }
        public int? CreditorDueDays5 { get; set; }
        public decimal? CreditorCashDiscountRate5 { get; set; }
        public int? DunningProcedure { get; set; }
        public int? AccountStatement { get; set; }
        /// <summary>
        /// Holds ints and starts empty; its length is not tied to the three numbered dunning rates,
        /// fees or periods.
        /// </summary>
        public List<int> DunningTexts { get; set; } = new List<int>();
        public int? AccountStatementText { get; set; }
        public decimal? DunningLimitAmount { get; set; }
        public decimal? DunningLimitPercent { get; set; }
        public string InterestCalculationMode { get; set; }
        /// <summary>
        /// Dunning interest rates, dunning fees, delay flat fees and dunning period days each use
        /// slots 1 to 3, and periods add DunningPeriodDaysLast. Each group has its own
        /// calculation-mode field.
        /// </summary>
        public decimal? DunningInterestRate1 { get; set; }
        public decimal? DunningInterestRate2 { get; set; }
        public decimal? DunningInterestRate3 { get; set; }
        public string DirectDebit { get; set; }
        public string DirectDebitProcedure { get; set; }
        public int? ClientBankPosition { get; set; }
        public string PaymentMedium { get; set; }
        /// <summary>
        /// Starts empty; fields are told apart only by their position in the list, not by a name.
        /// </summary>
        public List<string> IndividualFields { get; set; } = new List<string>();
        /// <summary>
        /// Start of the invoice address block, which repeats the correspondence address fields with
        /// its own ValidFromInvoice and ValidToInvoice.
        /// </summary>
        public string AdditionalCorrespondenceTitleInvoice { get; set; }
        public string AdditionalInvoiceAddressItemType { get; set; }
        public string StreetInvoiceAdress { get; set; }
        public string PostOfficeBoxInvoice { get; set; }
        public string PostalCodeInvoice { get; set; }
        public string CityInvoice { get; set; }
        public string CountryCodeInvoice { get; set; }
        public string IndividualShippingInformationInvoice { get; set; }
        public string AddressAppendixInvoice { get; set; }
        public string AdditionalDeliveryTextInvoice1 { get; set; }
        public string AdditionalDeliveryTextInvoice2 { get; set; }
        public DateTime? ValidFromInvoice { get; set; }
        public DateTime? ValidToInvoice { get; set; }
        public string ForeignSystemNumber { get; set; }
        public bool IsInsolvent { get; set; }
        /// <summary>
        /// Starts empty; nothing here prevents duplicate mandate references.
        /// </summary>
        public List<string> SepaMandateReferences { get; set; } = new List<string>();
        public int? CorrespondingCreditorAccount { get; set; }
        /// <summary>
        /// The three block properties are dates rather than flags, and null leaves a block unset.
        /// </summary>
        public DateTime? DunningBlock { get; set; }
        public DateTime? DirectDebitBlock { get; set; }
        public DateTime? TempPaymentBlock { get; set; }
        /// <summary>
        /// Fee and flat-fee calculation modes are int? codes, whereas InterestCalculationMode and
        /// DebtorPeriodCalculationMode are strings.
        /// </summary>
        public int? DunningFeesCalculationMode { get; set; }
        public decimal? DunningFee1 { get; set; }
        public decimal? DunningFee2 { get; set; }
        public decimal? DunningFee3 { get; set; }
        public int? FlatFeeCalculationMode { get; set; }
        public decimal? DelayFlatFee1 { get; set; }
        public decimal? DelayFlatFee2 { get; set; }
        public decimal? DelayFlatFee3 { get; set; }
        public string AlternateSearchName { get; set; }
        public int? Status { get; set; }
        /// <summary>
        /// Each ChangedManual int? sits next to a free-text address string. One pair serves the
        /// correspondence address and one the invoice address.
        /// </summary>
        public int? CorrespondenceAddressChangedManual { get; set; }
        public string IndividualCorrespondenceAddress { get; set; }
        public int? InvoiceAddressChangedManual { get; set; }
        public string IndividualInvoiceAddress { get; set; }
        public string DebtorPeriodCalculationMode { get; set; }
        public int? DunningPeriodDays1 { get; set; }
        public int? DunningPeriodDays2 { get; set; }
        public int? DunningPeriodDays3 { get; set; }
        public int? DunningPeriodDaysLast { get; set; }
    }
}
