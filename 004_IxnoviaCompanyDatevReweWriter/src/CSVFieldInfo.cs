namespace Ixnovia.Company.Datev.Rewe.Writer
{
    internal class CSVFieldInfo : CSVFieldInfoAbstract
    {
        ///<summary>
        ///The position in the header list of the Datev CSV file
        ///</summary>
        internal int HeaderPosition { get; set; }

        internal DatevCSVFieldType CSVFieldType { get; set; }
    }
}
