namespace Ixnovia.Company.Datev.Rewe.Model.V2
{
    /// <summary>
    /// A caption of a ledger account (Kontenbeschriftung)
    /// </summary>
    public class AccountDescription
    {
        public int AccountNo { get; set; }
        public string Caption { get; set; }
        public string Language { get; set; }
    }
}
