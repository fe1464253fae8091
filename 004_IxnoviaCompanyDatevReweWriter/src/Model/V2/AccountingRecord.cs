/*
 * Carries one accounting record as settable properties with no logic of its own, for the
 * AccountingFileWriter named in the class summary to read. Nullable value types keep an unset
 * value apart from zero. Amount, AccountNo, ContraAccountNo and Date are non-nullable, so they
 * fall back to 0 or DateTime.MinValue when never set.
 */
using System;
using System.Collections.Generic;

namespace Ixnovia.Company.Datev.Rewe.Model.V2
{
    /// <summary>
    /// An accounting record (Buchung) of a Buchungsstapel with the properties the AccountingFileWriter writes
    /// </summary>
    public class AccountingRecord
    {
        /// <summary>
        /// Nothing here restricts the sign of Amount; the booking direction is held separately in
        /// DebitCreditIdentifier, a free string whose value is not checked.
        /// </summary>
        public decimal Amount { get; set; }
        public string DebitCreditIdentifier { get; set; }
        public string CurrencyCode { get; set; }
        public decimal? ExchangeRate { get; set; }
        public decimal? BaseAmount { get; set; }
        public string BaseCurrencyCode { get; set; }
        public int AccountNo { get; set; }
        public int ContraAccountNo { get; set; }
        public string AccountingTransactionKey { get; set; }
        public DateTime Date { get; set; }
        public string DocumentField1 { get; set; }
        public string DocumentField2 { get; set; }
        public decimal? CashDiscount { get; set; }
        public string Text { get; set; }
        public string DocumentLink { get; set; }
        /// <summary>
        /// Both info lists, this one and AdditionalInfos, start empty rather than null, so callers
        /// can append at once; their length is not limited here.
        /// </summary>
        public List<AccountingRecordInfo> DocumentInfos { get; set; } = new List<AccountingRecordInfo>();
        public string Cost1Field { get; set; }
        public string Cost2Field { get; set; }
        public decimal? CostQuantity { get; set; }
        public string EuVatIdDestination { get; set; }
        public decimal? EuTaxRateDestination { get; set; }
        public int? CasesRelatedToGoodsAndServices { get; set; }
        public int? AdditionalFunctionsForGoodsAndServices { get; set; }
        public List<AccountingRecordInfo> AdditionalInfos { get; set; } = new List<AccountingRecordInfo>();
        public string OrderNumber { get; set; }
        public DateTime? CostDate { get; set; }
        public string SepaMandateReference { get; set; }
        public int? Committed { get; set; }
        public DateTime? DeliveryDate { get; set; }
        /// <summary>
        /// Of the dates, only Date is required by its type; CostDate, DeliveryDate, TaxPeriodDate
        /// and DueDate stay null unless set.
        /// </summary>
        public DateTime? TaxPeriodDate { get; set; }
        public DateTime? DueDate { get; set; }
        public string GeneralReversal { get; set; }
        public decimal? VATRate { get; set; }
        public string Country { get; set; }
        public string PaymentReference { get; set; }
        public int? BAPosition { get; set; }
        public string EuVatIdOrigin { get; set; }
        public decimal? EuTaxRateOrigin { get; set; }
    }
}
