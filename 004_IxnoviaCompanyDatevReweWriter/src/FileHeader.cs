/*
 * Carries the values for the first header row of a Datev CSV file, which
 * FileWriterAbstract.GetHeaderLine1Fields turns into cells. Setting DateFrom or DateTo switches on
 * the accounting-record cells. CSVFormatVersionNumber and FormatVersion also select which column
 * mappings WriteFile uses.
 */
using System;

namespace Ixnovia.Company.Datev.Rewe.Writer
{
    public class FileHeader
    {
        public AccountingPurpose? AccountingPurpose { get; set; }
        public AccountingTransactionType? AccountingTransactionType { get; set; }
        public int AdvisorNumber { get; set; }
        public string ApplicationInformation { get; set; }
        public int ClientNumber { get; set; }
        public int? Comitted { get; set; }
        public string CurrencyCode { get; set; }
        public DataCategoryID? DataCategoryID { get; set; }
        public DateTime? DateFrom { get; set; }
        public DateTime? DateTo { get; set; }
        public string Description { get; set; }
        public string ExportedBy { get; set; }
        public DateTime? FiscalYearBegin { get; set; }
        public int? FormatVersion { get; set; }
        public int LedgerAccountsLength { get; set; }
        public string Origin { get; set; }
        public string Initials { get; set; }
        /// <summary>
        /// Defaults to v7_00, which is written as "700" in header cell 2 through its Description
        /// attribute.
        /// </summary>
        public CSVFileFormatVersion CSVFormatVersionNumber { get; set; } = CSVFileFormatVersion.v7_00;
    }
}
