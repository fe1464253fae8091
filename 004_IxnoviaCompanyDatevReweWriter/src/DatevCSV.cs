using System.ComponentModel;

namespace Ixnovia.Company.Datev.Rewe.Writer
{
    /// <summary>
    /// This is the AccountingPurpose for header row 1 item 20
    /// </summary>
    public enum AccountingPurpose
    {
        IndependentFromAccounting = 0,
        IFRS = 64,
        CommercialLaw = 50,
        TaxLaw = 30,
        Calculation = 40
    }

    /// <summary>
    /// This is the BookingTransactionType for header row 1 item 19. This is only used for
    /// the type Accounting Records.
    /// </summary>
    public enum AccountingTransactionType
    {
        RegularAccounting = 1,
        AnnualFinancialStatement = 2
    }

    public enum CSVFileFormatVersion
    {
        [Description("510")]
        v5_10,
        [Description("700")]
        v7_00
    }

    /// <summary>
    /// This is the DataCategoryID for header item 3
    /// </summary>
    public enum DataCategoryID
    {
        Businesspartners = 16,
        AccountsDescriptions = 20,
        AccountingSequence = 21
    }

    internal enum DatevCSVFieldType
    {
        Text,                   //Default
        HeaderDate,             //yyyyMMdd
        Date,                   //ddMMyyyy
        BookingDate = 4,        //ddMM
        Number,                 //Default
        Decimal_2DPs,           //0.00
        Decimal_4DPs,           //0.0000
        Decimal_6DPs,           //0.000000
        Boolean                 //Must be converted to "1" or "0"
    }
}
