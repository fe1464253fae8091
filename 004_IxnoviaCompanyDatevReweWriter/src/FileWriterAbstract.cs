/*
 * Builds Datev CSV export files. A derived writer registers column mappings per format version,
 * and WriteFile turns a FileHeader plus a list of items into a header row, a column-name row and
 * one semicolon-separated row per item. GetCSVFieldInfos picks the mappings registered for the
 * requested file format and format version, sorts them by header position and requires the
 * positions to have no gaps. GetCSVLines then gets each column's value by reflection or through
 * the overridable HandlePropertyByMethod, and GetCSVValue formats every cell by its field type.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Reflection;
using System.Text;
using Ixnovia.Company.Datev.Rewe.Writer.Properties;

namespace Ixnovia.Company.Datev.Rewe.Writer
{
    abstract public class FileWriterAbstract
    {
        #region Constants

        /// <summary>
        /// File names passed to WriteFile must start with this text. It is also the first cell of
        /// header row 1, where it is written quoted as "EXTF".
        /// </summary>
        private const string DatevCSVPrefix = "EXTF";

        #endregion Constants

        #region Abstract Methods

        /// <summary>
        /// Derived writers fill CSVModelMappings here, through AddFieldVersionInfo and
        /// AddCSVInfoFieldMappings. It is called from the base constructor.
        /// </summary>
        protected abstract void InitCSVModelMappings();

        #endregion Abstract Methods

        #region Constructors and Deconstructors
        protected FileWriterAbstract()
        {
            // The override runs before the derived class's constructor body, so it may only use
            // state that already exists at that point. CSVModelMappings is already created by its
            // initializer.
            InitCSVModelMappings();
        }

        #endregion Constructors and Deconstructors

        #region Properties
        /// <summary>
        /// Registered mappings, one per CSV column name, each holding a FieldVersionInfo for every
        /// format version it appears in.
        /// </summary>
        private protected List<CSVModelMapping> CSVModelMappings { get; set; } = new List<CSVModelMapping>();

        #endregion Properties

        #region Methods

        #region Private Methods

        /// <summary>
        /// Resolves the mappings into the column list for one version pair. Example: a mapping
        /// registered for v7_00 with format version 2 at position 3, and another at position 1,
        /// yield two CSVFieldInfos ordered 1, 3. CheckCSVFieldInfosForCompleteness then rejects
        /// that list because position 2 is missing.
        /// </summary>
        private List<CSVFieldInfo> GetCSVFieldInfos(List<CSVModelMapping> cSVModelMappings, CSVFileFormatVersion cSVFileFormatVersion, int formatVersion)
        {
            List<CSVFieldInfo> cSVFieldInfos = new List<CSVFieldInfo>();

            List<CSVModelMapping> cSVModelMappingsForVersion = cSVModelMappings
                .Where(c => c.FieldVersionInfos.Any(v => v.CSVFileFormatVersion == cSVFileFormatVersion && v.FormatVersion == formatVersion)).ToList();

            // No mapping knows this version pair. The message gets the enum's numeric value (0 for
            // v5_10, 1 for v7_00) and the format version.
            if (cSVModelMappingsForVersion == null || !cSVModelMappingsForVersion.Any())
            {
                throw new ApplicationException(string.Format(Properties.Resources.errNotSupportedVersionCombination, Convert.ToInt32(cSVFileFormatVersion), formatVersion));
            }

            foreach (CSVModelMapping cSVModelMapping in cSVModelMappingsForVersion)
            {
                // Only the first matching FieldVersionInfo counts, and a second entry for the same
                // version pair is ignored. First cannot fail here, because the filter above kept
                // only mappings that have a match.
                FieldVersionInfo fieldVersionInfo = cSVModelMapping.FieldVersionInfos
                     .Where(f => f.CSVFileFormatVersion == cSVFileFormatVersion && f.FormatVersion == formatVersion).First();

                CSVFieldInfo cSVFieldInfo = new CSVFieldInfo()
                {
                    CSVFieldName = cSVModelMapping.CSVFieldName,
                    ModelPropertyName = cSVModelMapping.ModelPropertyName,
                    HeaderPosition = fieldVersionInfo.HeaderPosition,
                    CSVFieldType = fieldVersionInfo.CSVFieldType,
                    IsNotSupported = cSVModelMapping.IsNotSupported,
                    MustBeSupportedByMethod = cSVModelMapping.MustBeSupportedByMethod
                };

                cSVFieldInfos.Add(cSVFieldInfo);
            }

            // Cells are emitted in list order, so this sort sets the column order of header row 2
            // and of every data row.
            cSVFieldInfos = cSVFieldInfos.OrderBy(h => h.HeaderPosition).ToList();

            CheckCSVFieldInfosForCompleteness(cSVFieldInfos);

            return cSVFieldInfos;
        }

        /// <summary>
        /// Registers a column at a position for one version pair with the Text type, which means
        /// its values are written quoted.
        /// </summary>
        internal void AddFieldVersionInfo(CSVModelMapping cSVModelMapping, CSVFileFormatVersion cSVFileFormatVersion, int formatVersion, int headerPosition)
        {
            AddFieldVersionInfo(cSVModelMapping, cSVFileFormatVersion, formatVersion, headerPosition, DatevCSVFieldType.Text);
        }
        /// <summary>
        /// Appends without checking for an existing entry of the same version pair. If one exists,
        /// GetCSVFieldInfos uses whichever entry was added first.
        /// </summary>
        internal void AddFieldVersionInfo(CSVModelMapping cSVModelMapping, CSVFileFormatVersion cSVFileFormatVersion, int formatVersion, int headerPosition, DatevCSVFieldType cSVFieldType)
        {
            FieldVersionInfo fieldVersionInfo = new FieldVersionInfo()
            {
                CSVFileFormatVersion = cSVFileFormatVersion,
                FormatVersion = formatVersion,
                HeaderPosition = headerPosition,
                CSVFieldType = cSVFieldType
            };

            cSVModelMapping.FieldVersionInfos.Add(fieldVersionInfo);
        }

        /// <summary>
        /// Registers count pairs of type and content columns at consecutive positions from
        /// startPosition. For example, startPosition 5 and count 2 with prefixes "T" and "C" give
        /// T1 at 5, C1 at 6, T2 at 7 and C2 at 8. All of them are flagged MustBeSupportedByMethod,
        /// so their values come from HandlePropertyByMethod.
        /// </summary>
        protected void AddCSVInfoFieldMappings(int startPosition, int count,
            string typePrefix, string contentPrefix,
            string modelPropertyName,
            CSVFileFormatVersion datevCSVFileFormatVersion,
            int formatVersion)
        {
            // Starts one below startPosition, so the increment before the first type column lands
            // on startPosition itself.
            int headerPosition = startPosition - 1;

            for (int counter = 1; counter <= count; counter++)
            {
                headerPosition++; //For Type
                string infoType = typePrefix + counter.ToString();
                CSVModelMapping cSVModelMapping = null;
                // Reuses any mapping with the same CSV name, so calling this again for another
                // version adds a version entry to that mapping instead of duplicating the column.
                // A reused mapping keeps its first model property name.
                cSVModelMapping = CSVModelMappings.Cast<CSVModelMapping>().Where(m => m.CSVFieldName == infoType).FirstOrDefault();
                if (cSVModelMapping == null)
                {
                    cSVModelMapping = new CSVModelMapping(infoType, modelPropertyName);
                    cSVModelMapping.MustBeSupportedByMethod = true;
                    CSVModelMappings.Add(cSVModelMapping);
                }
                AddFieldVersionInfo(cSVModelMapping, datevCSVFileFormatVersion, formatVersion, headerPosition);

                headerPosition++; //For Content
                string infoContent = contentPrefix + counter.ToString();
                cSVModelMapping = null;
                cSVModelMapping = CSVModelMappings.Cast<CSVModelMapping>().Where(m => m.CSVFieldName == infoContent).FirstOrDefault();
                if (cSVModelMapping == null)
                {
                    cSVModelMapping = new CSVModelMapping(infoContent, modelPropertyName);
                    cSVModelMapping.MustBeSupportedByMethod = true;
                    CSVModelMappings.Add(cSVModelMapping);
                }
                AddFieldVersionInfo(cSVModelMapping, datevCSVFileFormatVersion, formatVersion, headerPosition);
            }
        }

        /// <summary>
        /// Joins the cells of header row 1 with semicolons, with no trailing separator.
        /// </summary>
        protected string GetHeaderLine1(FileHeader fileHeader)
        {
            string header = "";
            bool forAccountingRecordFile = false;

            // Either date being set marks the file as an accounting-record file. That fills the
            // date range and the other booking-specific cells of row 1; otherwise those cells stay
            // empty.
            if (fileHeader.DateFrom.HasValue || fileHeader.DateTo.HasValue)
            {
                forAccountingRecordFile = true;
            }

            List<string> cells;
            cells = GetHeaderLine1Fields(fileHeader, forAccountingRecordFile);

            for (int counter = 0; counter <= cells.Count - 1; counter++)
            {
                if (counter > 0)
                {
                    header += ";";
                }
                header += cells[counter];
            }

            return header;
        }

        /// <summary>
        /// Produces the 31 cells of header row 1 in a fixed order. Cell 3 is the DataCategoryID
        /// number and cell 4 its Datev format name, so an unset or unknown DataCategoryID throws
        /// before any cell is built.
        /// </summary>
        protected List<string> GetHeaderLine1Fields(FileHeader fileHeader, bool forAccountingRecordFile)
        {
            string dataCategoryIDName = "";
            switch (fileHeader.DataCategoryID)
            {
                case DataCategoryID.AccountsDescriptions:
                    dataCategoryIDName = "Kontenbeschriftungen";
                    break;
                case DataCategoryID.Businesspartners:
                    dataCategoryIDName = "Debitoren/Kreditoren";
                    break;
                case DataCategoryID.AccountingSequence:
                    dataCategoryIDName = "Buchungsstapel";
                    break;
                default:
                    throw new ApplicationException("Unhandled Mapping DataCategoryID " + fileHeader.DataCategoryID.ToString() + " to Datev-Formatname.");
            }

            // Text cells come out quoted even when null, as two double quotes, while null Number
            // and HeaderDate cells are empty. A null FormatVersion prints as an empty cell, and
            // the timestamp cell uses the local clock down to milliseconds.
            List<string> cells = new List<string>
            {
                GetCSVValue(DatevCSVPrefix, DatevCSVFieldType.Text),
                GetEnumDescription(fileHeader.CSVFormatVersionNumber),
                Convert.ToInt32(fileHeader.DataCategoryID).ToString(),
                GetCSVValue(dataCategoryIDName, DatevCSVFieldType.Text),
                fileHeader.FormatVersion.ToString(),
                DateTime.Now.ToString("yyyyMMddHHmmssfff"),
                GetCSVValue(null, DatevCSVFieldType.Number),   //Wird laut Datev nur für AutoDOC benötigt.
                GetCSVValue(fileHeader.Origin, DatevCSVFieldType.Text),
                GetCSVValue(fileHeader.ExportedBy, DatevCSVFieldType.Text),
                GetCSVValue(null, DatevCSVFieldType.Text), //Wird für den USTVA-Scanner benötigt.
                GetCSVValue(fileHeader.AdvisorNumber, DatevCSVFieldType.Number),    //MustBeSet!
                GetCSVValue(fileHeader.ClientNumber, DatevCSVFieldType.Number),  //MustBeSet!
                GetCSVValue(fileHeader.FiscalYearBegin, DatevCSVFieldType.HeaderDate),   //MustBeSet für AccountingRecords
                GetCSVValue(fileHeader.LedgerAccountsLength, DatevCSVFieldType.Number), // For example: 4 for Skr03
                GetCSVValue(forAccountingRecordFile ? fileHeader.DateFrom : null, DatevCSVFieldType.HeaderDate),   //MustBeSet for Type AccountingRecords
                GetCSVValue(forAccountingRecordFile ? fileHeader.DateTo : null, DatevCSVFieldType.HeaderDate), //MustBeSet for Type AccountingRecords
                GetCSVValue(forAccountingRecordFile ? fileHeader.Description : null, DatevCSVFieldType.Text),
                GetCSVValue(fileHeader.Initials, DatevCSVFieldType.Text),
                GetCSVValue(forAccountingRecordFile ? fileHeader.AccountingTransactionType : null, DatevCSVFieldType.Number),
                GetCSVValue(forAccountingRecordFile ? fileHeader.AccountingPurpose : null, DatevCSVFieldType.Number),
                GetCSVValue(forAccountingRecordFile ? fileHeader.Comitted : null, DatevCSVFieldType.Number),
                GetCSVValue(forAccountingRecordFile ? fileHeader.CurrencyCode : null, DatevCSVFieldType.Text),
                GetCSVValue(null, DatevCSVFieldType.Number),
                GetCSVValue(null, DatevCSVFieldType.Text),
                GetCSVValue(null, DatevCSVFieldType.Number),
                GetCSVValue(null, DatevCSVFieldType.Number),
                GetCSVValue(null, DatevCSVFieldType.Text),
                GetCSVValue(null, DatevCSVFieldType.Number),
                GetCSVValue(null, DatevCSVFieldType.Number),
                GetCSVValue(null, DatevCSVFieldType.Text),
                GetCSVValue(forAccountingRecordFile ? fileHeader.ApplicationInformation : null, DatevCSVFieldType.Text)
            };
            return cells;
        }

        /// <summary>
        /// Header row 2 lists the CSV field names in the sorted column order, unquoted and
        /// separated by semicolons.
        /// </summary>
        private protected string GetHeaderLine2(List<CSVFieldInfo> cSVFieldInfos)
        {
            StringBuilder header = new StringBuilder();
            for (int counter = 0; counter <= cSVFieldInfos.Count - 1; counter++)
            {
                CSVFieldInfo fieldInfo = cSVFieldInfos[counter];
                if (counter > 0 && counter <= cSVFieldInfos.Count - 1)
                {
                    header.Append(";");
                }

                header.Append(fieldInfo.CSVFieldName);
            }
            return header.ToString();
        }

        /// <summary>
        /// Builds one CSV row per item. For each column the cases are checked in order. A
        /// not-supported column without a property name gives an empty value. A
        /// MustBeSupportedByMethod column is delegated to HandlePropertyByMethod, replacing any
        /// earlier result. Any other column is read by reflection.
        /// </summary>
        internal List<string> GetCSVLines<T>(List<CSVFieldInfo> cSVFieldInfos, List<T> itemsToWrite)
        {
            List<string> cSVLines = new List<string>();
            foreach (T item in itemsToWrite)
            {
                StringBuilder cSVRow = new StringBuilder();

                for (int counter = 0; counter <= cSVFieldInfos.Count - 1; counter++)
                {
                    bool handled = false;
                    CSVFieldInfo cSVFieldInfo = cSVFieldInfos[counter];

                    string content = "";

                    // A not-supported column with no model property is written empty in the
                    // column's format; a Text column, for example, becomes two double quotes.
                    if (cSVFieldInfo.IsNotSupported && cSVFieldInfo.ModelPropertyName.Trim().Length == 0)
                    {
                        content = GetCSVValue(null, cSVFieldInfo.CSVFieldType);
                        handled = true;
                    }

                    if (cSVFieldInfo.MustBeSupportedByMethod)
                    {
                        content = HandlePropertyByMethod(cSVFieldInfo, item);
                        handled = true;
                    }

                    if (!handled)
                    {
                        // A regular column needs a property name to read, so an empty name means
                        // the mapping is incomplete.
                        if (cSVFieldInfo.ModelPropertyName.Trim().Length == 0)
                        {
                            throw new ApplicationException(string.Format(Resources.errModelProperytNotMapped, cSVFieldInfo.CSVFieldName));
                        }

                        object valueObject;
                        valueObject = valueObject = GetPropertyValue(item, cSVFieldInfo.ModelPropertyName);
                        // A not-supported column that does name a property is allowed only while
                        // the item's value for it is null.
                        if (cSVFieldInfo.IsNotSupported && valueObject != null)
                        {
                            throw new ApplicationException(string.Format(Resources.errNotSupportedPropertyIsNotNull, cSVFieldInfo.ModelPropertyName));
                        }

                        content = GetCSVValue(valueObject, cSVFieldInfo.CSVFieldType);
                        handled = true;
                    }

                    if (!handled)
                    {
                        throw new ApplicationException(string.Format(Resources.errUnhandledCSVFieldInfo, cSVFieldInfo.CSVFieldName));
                    }

                    // Puts a separator before every cell except the first, so rows have no
                    // trailing semicolon.
                    if (counter > 0 && counter < cSVFieldInfos.Count)
                    {
                        cSVRow.Append(";");
                    }

                    cSVRow.Append(content);
                }

                cSVLines.Add(cSVRow.ToString());
            }
            return cSVLines;
        }

        /// <summary>
        /// The base version throws, so any writer whose mappings carry MustBeSupportedByMethod must
        /// override it; this includes every mapping from AddCSVInfoFieldMappings. GetCSVLines
        /// passes the whole row item here, not a property value.
        /// </summary>
        private protected virtual string HandlePropertyByMethod(CSVFieldInfo cSVFieldInfo, object propertyToHandle)
        {
            throw new ArgumentException(Resources.errMethodMustBeOverriden);
        }

        /// <summary>
        /// Maps a numbered column to a list element by the last number in its CSV name, so a name
        /// ending in 3 reads list[2]. A list shorter than that gives an empty value in the column's
        /// format rather than an error. A name without a positive number throws.
        /// </summary>
        private protected string GetListItemCSVValue<T>(List<T> list, CSVFieldInfo cSVFieldInfo)
        {
            string content = "";
            int? endingNumber = GetEndingNumber(cSVFieldInfo.CSVFieldName);
            if (!endingNumber.HasValue || endingNumber <= 0)
            {
                throw new ApplicationException(string.Format(Resources.errFieldInfoNoCouldNotBeExtracted, cSVFieldInfo.CSVFieldName));
            }

            int index = Convert.ToInt32(endingNumber) - 1;
            if (list.Count - 1 >= index)
            {
                content = GetCSVValue(list[index], cSVFieldInfo.CSVFieldType);
            }
            else
            {
                content = GetCSVValue(null, cSVFieldInfo.CSVFieldType);
            }

            return content;
        }


        /// <summary>
        /// Checks the file name prefix and the item list, then builds both header rows and all data
        /// rows in memory before writing them. A mapping or value error therefore throws before the
        /// file is opened. Returns the number of data rows, which equals itemsToWrite.Count.
        /// </summary>
        internal int WriteFile<T>(string path, string fileName, FileHeader fileHeader,
                                                List<CSVModelMapping> cSVModelMappings, List<T> itemsToWrite)
        {
            int numberOfItemsWritten = -1;

            if (!fileName.StartsWith(DatevCSVPrefix))
            {
                throw new ArgumentException(string.Format(Resources.errInvalidFileNamePrefix, DatevCSVPrefix));
            }

            if (itemsToWrite == null || itemsToWrite.Count == 0)
            {
                throw new ArgumentException(Resources.errNoAccountingRecords);
            }

            // Header row 1 is built from the FileHeader alone. When the column list is resolved, a
            // null FormatVersion converts to 0, which matches only mappings registered for format
            // version 0.
            string header1 = GetHeaderLine1(fileHeader);

            //Create CSVFieldInfos and sort them according to csv column number.
            List<CSVFieldInfo> cSVFieldInfos = GetCSVFieldInfos(cSVModelMappings, fileHeader.CSVFormatVersionNumber, Convert.ToInt32(fileHeader.FormatVersion));
            string header2 = GetHeaderLine2(cSVFieldInfos);

            List<string> cSVLines = GetCSVLines(cSVFieldInfos, itemsToWrite);

            // Directory and name are joined with a backslash; for example, path "out" and name
            // "EXTF_a.csv" give "out\EXTF_a.csv".
            string filePath = path + "\\" + fileName;

            // The file is opened with append set to false, so an existing file is replaced. Text
            // is encoded with code page 1252 (Windows-1252).
            using (StreamWriter sw = new StreamWriter(filePath, false, Encoding.GetEncoding(1252)))
            {
                sw.WriteLine(header1);
                sw.WriteLine(header2);
                foreach (string cSVLine in cSVLines)
                {
                    sw.WriteLine(cSVLine);
                }

                numberOfItemsWritten = cSVLines.Count;
            }
            return numberOfItemsWritten;
        }

        /// <summary>
        /// Formats one cell by its type. A null value yields an empty string for every type. Text
        /// values, null or not, are then wrapped in double quotes with inner quotes doubled, so a"b
        /// becomes "a""b".
        /// </summary>
        internal string GetCSVValue(object value, DatevCSVFieldType datevCSVFieldType)
        {
            string rtnValue = "";
            if (value != null)
            {
                switch (datevCSVFieldType)
                {
                    case DatevCSVFieldType.Text:
                        rtnValue = value.ToString().Trim();
                        break;
                    case DatevCSVFieldType.Number:
                        // Convert.ToInt32 accepts enum values and boxed nullables, so
                        // AccountingPurpose.IFRS writes 64. Fractional input is rounded to the
                        // nearest integer, with ties going to the even number.
                        rtnValue = Convert.ToInt32(value).ToString().Trim();
                        break;
                    case DatevCSVFieldType.Decimal_2DPs:
                        decimal decimalValue2DPs = Convert.ToDecimal(value);
                        // The decimal separator comes from the current culture: 12.5 gives 12.50,
                        // or 12,50 under a German culture.
                        rtnValue = decimalValue2DPs.ToString("0.00");
                        break;
                    case DatevCSVFieldType.Decimal_4DPs:
                        decimal decimalValue4DPs = Convert.ToDecimal(value);
                        rtnValue = decimalValue4DPs.ToString("0.0000");
                        break;
                    case DatevCSVFieldType.Decimal_6DPs:
                        decimal decimalValue6DPs = Convert.ToDecimal(value);
                        rtnValue = decimalValue6DPs.ToString("0.000000");
                        break;
                    // Date, HeaderDate and BookingDate differ only in their pattern:
                    // day-month-year, year-month-day, and day-month with no year.
                    case DatevCSVFieldType.Date:
                        DateTime date = Convert.ToDateTime(value);
                        rtnValue = date.ToString("ddMMyyyy");
                        break;
                    case DatevCSVFieldType.HeaderDate:
                        DateTime headerDate = Convert.ToDateTime(value);
                        rtnValue = headerDate.ToString("yyyyMMdd");
                        break;
                    case DatevCSVFieldType.BookingDate:
                        DateTime bookingDate = Convert.ToDateTime(value);
                        rtnValue = bookingDate.ToString("ddMM");
                        break;
                    // Any value Convert.ToBoolean accepts maps to 1 for true and 0 for false; a
                    // nonzero number counts as true.
                    case DatevCSVFieldType.Boolean:
                        bool booleanValue = Convert.ToBoolean(value);
                        rtnValue = "0";
                        if (booleanValue)
                        {
                            rtnValue = "1";
                        }
                        break;
                }
            }

            // Quoting happens after the switch, so an empty or null Text value still becomes two
            // quote characters. That is how empty Text cells appear in header row 1 and in data
            // rows.
            if (datevCSVFieldType == DatevCSVFieldType.Text)
            {
                rtnValue = "\"" + rtnValue.Replace("\"", "\"\"") + "\"";
            }
            return rtnValue;
        }

        /// <summary>
        /// Reads a public instance property by its exact, case-sensitive name from the object's
        /// runtime type. An unknown name throws ArgumentException rather than returning null.
        /// </summary>
        internal static object GetPropertyValue(object @object, string propertyName)
        {
            object rtnValue = null;

            PropertyInfo propertyInfo = @object.GetType().GetProperty(propertyName);

            if (propertyInfo != null)
            {
                rtnValue = propertyInfo.GetValue(@object);
            }
            else
            {
                throw new ArgumentException("Property " + propertyName + " does not exist!");
            }
            return rtnValue;
        }

        /// <summary>
        /// Returns the Description attribute text of an enum member, for example "700" for v7_00.
        /// It returns an empty string when the member has no such attribute.
        /// </summary>
        internal string GetEnumDescription(Enum value)
        {
            string rtnValue = "";
            var fi = value.GetType().GetField(value.ToString());
            System.ComponentModel.DescriptionAttribute[] attributes = (System.ComponentModel.DescriptionAttribute[])fi.GetCustomAttributes(typeof(System.ComponentModel.DescriptionAttribute), false);

            if (attributes != null && attributes.Length > 0)
            {
                rtnValue = attributes[0].Description;
            }

            return rtnValue;
        }

        /// <summary>
        /// Returns the rightmost run of digits anywhere in the text, because RightToLeft matching
        /// starts from the end. "Field12" gives 12, "A1B23" gives 23, and text with no digit gives
        /// null.
        /// </summary>
        internal int? GetEndingNumber(string value)
        {
            int? rtnValue = null;

            System.Text.RegularExpressions.Regex regex = new System.Text.RegularExpressions.Regex(@"[0-9]+", System.Text.RegularExpressions.RegexOptions.RightToLeft);

            System.Text.RegularExpressions.Match match = regex.Match(value);

            if (match.Success)
            {
                rtnValue = Convert.ToInt32(match.Value);
            }

            return rtnValue;
        }

        /// <summary>
        /// Checks the header before writing: the advisor and client numbers must be nonzero. With
        /// validateDateRange set, the transaction type, Comitted and both dates must also be set,
        /// DateFrom must not be after DateTo, and both dates must fall in the same calendar year.
        /// </summary>
        private protected virtual void Validate(FileHeader fileHeader, bool validateDateRange)
        {
            if (fileHeader.AdvisorNumber == 0)
            {
                throw new ArgumentException(Resources.errAdvisorNoMissing);
            }

            if (fileHeader.ClientNumber == 0)
            {
                throw new ArgumentException(Resources.errClientNoMissing);
            }

            if (validateDateRange)
            {
                if (fileHeader.AccountingTransactionType == null)
                {
                    throw new ArgumentException(Resources.errAccountingTransactionTypeMissing);
                }

                if (fileHeader.Comitted == null)
                {
                    throw new ArgumentException(Resources.errCommittedMissing);
                }

                if (fileHeader.DateFrom == null)
                {
                    throw new ArgumentException(Resources.errDateFromMissing);
                }

                if (fileHeader.DateTo == null)
                {
                    throw new ArgumentException(Resources.errDateToMissing);
                }

                if (fileHeader.DateFrom > fileHeader.DateTo)
                {
                    throw new ArgumentException(Resources.errDateFromBehindDateTo);
                }

                if (fileHeader.DateFrom.Value.Year != fileHeader.DateTo.Value.Year)
                {
                    throw new ArgumentException(Resources.errDateFromAndDateToNotInTheSameYear);
                }
            }
        }

        /// <summary>
        /// Requires the sorted positions to rise by exactly one, so both gaps and duplicates throw.
        /// For example, 1, 2, 4 reports position 2, and 1, 1 reports position 1. The first position
        /// itself is not checked, and a list with fewer than two entries passes.
        /// </summary>
        private void CheckCSVFieldInfosForCompleteness(List<CSVFieldInfo> cSVFieldInfos)
        {
            for (int counter = 0; counter <= cSVFieldInfos.Count - 2; counter++)
            {
                int position = cSVFieldInfos[counter].HeaderPosition;
                int nextPosition = cSVFieldInfos[counter + 1].HeaderPosition;

                if (position + 1 != nextPosition)
                {
                    throw new ApplicationException(string.Format(Resources.errCSVFieldInfosIncomplete, position.ToString()));
                }
            }
        }

        #endregion Private Methods

        #endregion Methods

    }
}
