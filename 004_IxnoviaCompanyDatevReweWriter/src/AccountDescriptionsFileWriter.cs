/*
 * Turns a list of account-description records into a DATEV CSV file. The overridden
 * InitCSVModelMappings fills the inherited CSVModelMappings list with three columns: account
 * number, caption and language ID. WriteFile checks the header and then passes that list, together
 * with the records, to the generic base writer.
 */
using Ixnovia.Company.Datev.Rewe.Model.V2;

namespace Ixnovia.Company.Datev.Rewe.Writer
{
    public class AccountDescriptionsFileWriter : FileWriterAbstract
    {
        public AccountDescriptionsFileWriter() : base()
        {
        }

        protected override void InitCSVModelMappings()
        {
            // accountNo
            CSVModelMapping accountNoMapping = new CSVModelMapping("Konto", "AccountNo");
            // Each mapping gets the same argument values for v5_10 and v7_00, and only the account
            // number is given the Number field type.
            AddFieldVersionInfo(accountNoMapping, CSVFileFormatVersion.v5_10, 2, 1, DatevCSVFieldType.Number);
            AddFieldVersionInfo(accountNoMapping, CSVFileFormatVersion.v7_00, 2, 1, DatevCSVFieldType.Number);
            CSVModelMappings.Add(accountNoMapping);

            // Caption
            CSVModelMapping captionMapping = new CSVModelMapping("Kontenbeschriftung", "Caption");
            AddFieldVersionInfo(captionMapping, CSVFileFormatVersion.v5_10, 2, 2);
            AddFieldVersionInfo(captionMapping, CSVFileFormatVersion.v7_00, 2, 2);
            CSVModelMappings.Add(captionMapping);

            // Language
            CSVModelMapping languageMapping = new CSVModelMapping("Sprach-ID", "Language");
            AddFieldVersionInfo(languageMapping, CSVFileFormatVersion.v5_10, 2, 3);
            AddFieldVersionInfo(languageMapping, CSVFileFormatVersion.v7_00, 2, 3);
            CSVModelMappings.Add(languageMapping);
        }

        public int WriteFile(string path, string fileName, FileHeader fileHeader, System.Collections.Generic.List<AccountDescription> accountDescriptions)
        {
            // The header is checked before anything is written.
            Validate(fileHeader, false);
            // The base writer's int result is returned unchanged.
            return base.WriteFile<AccountDescription>(path, fileName, fileHeader, CSVModelMappings, accountDescriptions);
        }
    }
}
