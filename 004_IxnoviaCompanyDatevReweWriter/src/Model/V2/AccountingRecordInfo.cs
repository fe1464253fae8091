namespace Ixnovia.Company.Datev.Rewe.Model.V2
{
    /// <summary>
    /// A Beleginfo or Zusatzinformation of an accounting record: its type (Art) and content (Inhalt)
    /// </summary>
    public class AccountingRecordInfo
    {
        public string Type { get; set; }
        public string Content { get; set; }
    }
}
