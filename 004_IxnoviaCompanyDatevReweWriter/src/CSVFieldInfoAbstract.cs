namespace Ixnovia.Company.Datev.Rewe.Writer
{
    abstract internal class CSVFieldInfoAbstract
    {
        ///<summary>
        ///The header as positioned in the Datev CSV file
        ///</summary>
        internal string CSVFieldName { get; set; }

        ///<summary>
        ///Describes if the field isn't or no longer supported in the DatevCSV file format.
        ///If the property holds a value a exception is thrown.
        ///</summary>
        internal bool IsNotSupported { get; set; }

        ///<summary>
        ///The name of the property within the model
        ///</summary>
        internal string ModelPropertyName { get; set; }

        /// <summary>
        /// Boolean flag that must be set if a CSVFieldType of ListItem is used.
        /// </summary>
        internal bool MustBeSupportedByMethod { get; set; }
    }
}
