/*
 * Ties one Datev CSV column name to a model property and collects that column's position and type
 * for each format version it appears in.
 */
using System.Collections.Generic;

namespace Ixnovia.Company.Datev.Rewe.Writer
{
    internal class CSVModelMapping : CSVFieldInfoAbstract
    {
        internal List<FieldVersionInfo> FieldVersionInfos { get; set; } = new List<FieldVersionInfo>();

        internal CSVModelMapping(string cSVFieldName, string modelPropertyName)
        {
            CSVFieldName = cSVFieldName;
            ModelPropertyName = modelPropertyName;
        }
    }
}
