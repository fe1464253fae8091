namespace Ixnovia.Company.Datev.Rewe.Writer
{
    internal class FieldVersionInfo
    {
        ///<summary>
        ///Holds the position within the header row of the Datev CSV file. <br />
        /// The position differs between major versions, e.g. there are several additional header fields.
        ///</summary>
        internal int HeaderPosition { get; set; }

        internal CSVFileFormatVersion CSVFileFormatVersion { get; set; }
        internal int FormatVersion { get; set; }
        internal DatevCSVFieldType CSVFieldType { get; set; }
    }
}
