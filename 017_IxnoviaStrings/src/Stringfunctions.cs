using Ixnovia.Strings.Properties;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;

namespace Ixnovia.Strings
{
    public class Stringfunctions
    {
        public static List<AnonymiseCharacter> GetAnonymCharset(int fromAsc, int toAsc)
        {
            if (fromAsc < 0 | toAsc < 0)
            {
                throw new System.ArgumentException("Both input values must be positiv!");
            }

            if (fromAsc > 255 | toAsc > 255)
            {
                throw new System.ArgumentException("Both input values must be 255 or less!");
            }

            if (fromAsc > toAsc)
            {
                throw new System.ArgumentException("Invalid ASCII-range, fromAsc must be less than toAsc!");
            }

            if (fromAsc == toAsc)
            {
                throw new System.ArgumentException("Invalid ASCII-range, the ASCII-range must have at least two or more elements!");
            }

            List<AnonymiseCharacter> anonymVals = new List<AnonymiseCharacter>();
            int numOfCharacters = toAsc - fromAsc + 1;
            List<int> originalVals = new List<int>();
            List<int> exportList;
            int randNumber;
            for (int i = 0; i < numOfCharacters; i++)
            {
                originalVals.Add(fromAsc + i);
            }
            exportList = new List<int>(originalVals);
            randNumber = 0;
            for (int originalVal = fromAsc; originalVal <= toAsc; originalVal++)
            {

                bool sucess = false;
                while (!sucess)
                {
                    sucess = true;
                    randNumber = (new Random()).Next(exportList.Count);
                    if (exportList[randNumber] == originalVal)
                    {
                        sucess = false;
                    }
                }
                AnonymiseCharacter anonymChar = new AnonymiseCharacter();
                anonymChar.originalValue = Convert.ToChar(originalVal);
                anonymChar.anonymValue = Convert.ToChar(exportList[randNumber]);
                anonymVals.Add(anonymChar);
                exportList.Remove(exportList[randNumber]);
                if ((exportList.Count == 1) && (exportList[0] == toAsc))
                {
                    originalVal = fromAsc - 1;
                    exportList = new List<int>(originalVals);
                    anonymVals = new List<AnonymiseCharacter>();
                }
            }
            return anonymVals;
        }

        /// <summary>
        /// Prepare a name for comparison.<para />
        /// With parameter 'prepareFieldWise' can be set, if the validation
        /// should executed field for field or about the whole name
        /// </summary>
        /// <param name="name">Name to be prepared</param>
        /// <param name="prepareFieldWise">Indicates, if the validation should 
        /// executed field for field or about the whole name</param>
        /// <returns>Prepared name</returns>
        public static string PrepareName(string name, bool prepareFieldWise)
        {
            return PrepareName(name, prepareFieldWise, 4, new string[] { " ", "Herr", "Frau", "Firma" });
        }

        /// <summary>
        /// Prepare a name for comparison.<para />
        /// With parameter 'prepareFieldWise' can be set, if the validation
        /// should executed field for field or about the whole name
        /// </summary>
        /// <param name="name">Name to be prepared</param>
        /// <param name="prepareFieldWise">Indicates, if the validation should 
        /// executed field for field or about the whole name</param>
        /// <param name="minLengthOfName">Minumum valid length for a valid field in a name</param>
        /// <returns>Prepared name</returns>
        public static string PrepareName(string name, bool prepareFieldWise, int minLengthOfName)
        {
            return PrepareName(name, prepareFieldWise, minLengthOfName, new string[] { " ", "Herr", "Frau", "Firma" });
        }

        /// <summary>
        /// Prepare a name for comparison.<para />
        /// With parameter 'prepareFieldWise' can be set, if the validation
        /// should executed field for field or about the whole name
        /// </summary>
        /// <param name="name">Name to be prepared</param>
        /// <param name="prepareFieldWise">Indicates, if the validation should 
        /// executed field for field or about the whole name</param>
        /// <param name="minLengthOfName">Minimum valid length for a valid field in a name</param>
        /// <param name="noiseWords">List of noise words to be ignore</param>
        /// <returns>Prepared name</returns>
        public static string PrepareName(string name, bool prepareFieldWise, int minLengthOfName, string[] noiseWords)
        {
            string result = "";
            if (name.Length > 0 )
            {
                name = name.ToLower();
                if (prepareFieldWise)
                {
                    string[] nameFields = name.Split(new string[] { " " }, StringSplitOptions.None);
                    if ((nameFields != null) && nameFields.Length > 0)
                    {
                        name = "";
                        for (int i = 0; i < nameFields.Count(); i++)
                        {
                            string field = nameFields[i].Trim();
                            if (field.Length >= minLengthOfName)
                            {
                                name = name + field;
                            }
                        }
                    }
                }
            }
            if (name.Length > 0)
            {
                foreach (string noiseWord in noiseWords)
                {
                    name = name.Replace(noiseWord.ToLower(), "");
                }
                result = name;
            }

            return result;
        }

        public static int NameComparer(string name1, string name2, int searchLen)
        {
            string temp;
            //If Name1 longen then it will swap to temp verible and ejecht back
            if (name1.Length > name2.Length)
            {
                temp = name1;
                name1 = name2;
                name2 = temp;
            }
            // If the user put in the search length longer then name 1 it will do the lenght of name 1
            if (searchLen > name1.Length)
            { searchLen = name1.Length; }
            //trim steing and make them all lower.
            name1 = name1.Replace(" ", "").ToLower();
            name2 = name2.Replace(" ", "").ToLower();
            int mainindex = 0;
            string searchedString = "";
            string tempString = "";
            int searchIndex = searchLen;
            List<string> resultList2 = new List<string>();

            while (mainindex + searchIndex <= name1.Length)
            {
                tempString = name1.Substring(mainindex, searchIndex);

                int isThere = name2.IndexOf(tempString);
                if (isThere >= 0)
                {
                    searchedString = tempString;
                    searchIndex += 1;
                }
                //End of the loop
                if (isThere < 0 || mainindex + searchIndex > name1.Length)
                {
                    //If there is is a word bigger then the minimum chrsters size it 
                    // will save it for later
                    if (searchedString != "")
                    {
                        resultList2.Add(searchedString);
                        name1 = ReplaceFirst(name1, searchedString, "");
                        name2 = ReplaceFirst(name2, searchedString, "");
                        searchIndex = searchLen;
                        mainindex = 0;
                        tempString = "";
                        searchedString = "";
                    }
                    else
                    {
                        tempString = "";
                        mainindex += 1;
                    }
                }
            }
            return name2.Trim().Length;
        }

        public static bool IsNameEqual(string name1, string name2, bool strict, int minLengthOfName)
        {
            bool same = false;
            bool check = true;
            if (name1.Length == 0)
            {
                check = false;
            }
            if (name2.Length == 0)
            {
                check = false;
            }
            if (check)
            {
                for (int i = 0; i <= 1; i++)
                {
                    bool splitNames = false;
                    if (i == 0)
                    {
                        splitNames = true;
                    }
                    string pname1 = PrepareName(name1, splitNames, minLengthOfName);
                    string pname2 = PrepareName(name2, splitNames, minLengthOfName);
                    if (pname1.Length > minLengthOfName && pname2.Length > minLengthOfName)
                    {
                        int res = NameComparer(pname1, pname2, minLengthOfName);
                        if (res == 0)
                        {
                            same = true;
                            break;
                        }
                    }
                }
            }
            return same;
        }

        /// <summary>
        /// Normalize a datestring to DateTime
        /// </summary>
        /// <param name="dateEntry">String</param> 
        /// <returns>Datevalue</returns>
        public static DateTime NormalizeDate(string dateEntry)
        {
            return NormalizeDate(dateEntry, DateTime.Now.Month, DateTime.Now.Year);
        }

        /// <summary>
        /// Normalize a datestring to DateTime
        /// </summary>
        /// <param name="dateEntry">Date that shall be parsed to a DateTime value.</param>
        /// <param name="defaultMonth">Default value for the month.</param>
        /// <param name="defaultYear">Default value for the year.</param>
        /// <returns>Date that was parsed to a DateTime value.</returns>
        public static DateTime NormalizeDate(string dateEntry, int defaultMonth, int defaultYear)
        {
            DateTime value = new DateTime();
            bool valid = true;

            if (string.IsNullOrEmpty(dateEntry))
            {
                throw new ArgumentException("There was no date passed which can be checked.");
            }

            Regex regExOnlyLetters = new Regex("[a-zA-Z]");
            if (regExOnlyLetters.IsMatch(dateEntry))
            {
                throw new ArgumentException("The date mustn't contain letters.");
            }

            if (defaultMonth < 1 || defaultMonth > 12)
            {
                throw new ArgumentException("The specified month " + defaultMonth.ToString() + " is invalid.");
            }

            if (defaultYear < 1900 || defaultYear > 9999)
            {
                throw new ArgumentException("The specified year " + defaultYear.ToString() + " is invalid." + Environment.NewLine + "The year must be between 1900 and 9999");
            }

            if (DateTime.TryParse(dateEntry, out value))
            {
                valid = false;
            }

            if (valid)
            {
                if ((dateEntry.Contains(",")) || (dateEntry.Contains(".")))
                {
                    valid = false;
                    string[] entries = dateEntry.Split(new string[] { "," }, StringSplitOptions.None);
                    if ((entries == null) || (entries.Count() < 2))
                    {
                        entries = dateEntry.Split(new string[] { "." }, StringSplitOptions.None);
                    }
                    if ((entries == null) || (entries.Count() < 2))
                    {
                        throw new NormalizeDateFailedException("The date '" + dateEntry +
                                                               "' could not be split properly." +
                                                               "It must consist of at least two fields separated by commas or points.");
                    }
                    int year = defaultYear;
                    if (entries.Count() > 2)
                    {
                        year = Convert.ToInt32(entries[2]);
                    }
                    value = new DateTime(year, Convert.ToInt32(entries[1].Trim()), Convert.ToInt32(entries[0].Trim()));
                }
            }

            if (valid)
            {
                switch (dateEntry.Length)
                {
                    case 1: //zB.: '3'
                    case 2: //zB.: '31'
                        value = Normalize2DigitDate(dateEntry, defaultMonth, defaultYear);
                        break;
                    case 3: //zB.: '318'
                        value = Normalize3DigitDate(dateEntry, defaultYear);
                        break;
                    case 4: //zB.: '3195'
                        value = Normalize4DigitDate(dateEntry, defaultYear);
                        break;
                    case 5: //zB.: '31893'
                        defaultYear = 2000 + Convert.ToInt32(dateEntry.Substring(3, 2));
                        value = Normalize3DigitDate(dateEntry, defaultYear);
                        break;
                    case 6: //zB.: '310195'
                        value = Normalize6DigitDate(dateEntry);
                        break;
                    case 7: //zB.: '3181896'
                        defaultYear = Convert.ToInt32(dateEntry.Substring(3, 4));
                        value = Normalize3DigitDate(dateEntry, defaultYear);
                        break;
                    case 8: //zB.: '31041995'
                        value = new DateTime(Convert.ToInt32(dateEntry.Substring(4, 4)),
                                             Convert.ToInt32(dateEntry.Substring(2, 2)),
                                             Convert.ToInt32(dateEntry.Substring(0, 2)));
                        break;
                    default:
                        if (dateEntry.Length > 8)
                        {
                            throw new NormalizeDateFailedException("The date could not be determined.");
                        }
                        break;
                }
            }

            return value;
        }

        /// <summary>
        /// Normalize the 2-digit date.
        /// </summary>
        /// <param name="dateEntry">Date that shall be parsed to a DateTime value.</param>
        /// <param name="defaultMonth">Default value for the month.</param>
        /// <param name="defaultYear">Default value for the year.</param>
        /// <returns>Date that was parsed to a DateTime value.</returns>
        private static DateTime Normalize2DigitDate(string dateEntry, int defaultMonth, int defaultYear)
        {
            DateTime value = new DateTime();
            int daysInMonth = DateTime.DaysInMonth(defaultYear, defaultMonth);
            if (Convert.ToInt32(dateEntry) <= daysInMonth)
            {
                value = new DateTime(defaultYear, defaultMonth, Convert.ToInt32(dateEntry));
            }
            else
            {
                value = new DateTime(defaultYear, Convert.ToInt32(dateEntry.Substring(1, 1)), Convert.ToInt32(dateEntry.Substring(0, 1)));
            }

            return value;
        }

        /// <summary>
        /// Normalize the 3-digit date.
        /// </summary>
        /// <param name="dateEntry">Date that shall be parsed to a DateTime value.</param>
        /// <param name="defaultYear">Default value for the year.</param>
        /// <returns>Date that was parsed to a DateTime value.</returns>
        private static DateTime Normalize3DigitDate(string dateEntry, int defaultYear)
        {
            DateTime value = new DateTime();
            if (Convert.ToInt32(dateEntry.Substring(1, 2)) is >= 1 and <= 12 && Convert.ToInt32(dateEntry.Substring(0, 2)) > DateTime.DaysInMonth(defaultYear, Convert.ToInt32(dateEntry.Substring(1, 2))))
            {
                value = new DateTime(defaultYear, Convert.ToInt32(dateEntry.Substring(1, 2)), Convert.ToInt32(dateEntry.Substring(0, 1)));
            }
            else if (Convert.ToInt32(dateEntry.Substring(1, 2)) > 12 || Convert.ToInt32(dateEntry.Substring(0, 1)) == 0)
            {
                value = new DateTime(defaultYear, Convert.ToInt32(dateEntry.Substring(2, 1)), Convert.ToInt32(dateEntry.Substring(0, 2)));
            }
            else
            {
                throw new NormalizeDateFailedException("The date could not be clearly determined.");
            }

            return value;
        }

        /// <summary>
        /// Normalize the 4-digit date.
        /// </summary>
        /// <param name="dateEntry">Date that shall be parsed to a DateTime value.</param>
        /// <param name="defaultYear">Default value for the year.</param>
        /// <returns>Date that was parsed to a DateTime value.</returns>
        private static DateTime Normalize4DigitDate(string dateEntry, int defaultYear)
        {
            DateTime value = new DateTime();
            int month = Convert.ToInt32(dateEntry.Substring(2, 2));
            if (month <= 12 && month != 0)
            {
                value = new DateTime(defaultYear, Convert.ToInt32(dateEntry.Substring(2, 2)), Convert.ToInt32(dateEntry.Substring(0, 2)));
            }
            if (month > 12 || month == 0)
            {
                value = new DateTime(2000 + Convert.ToInt32(dateEntry.Substring(2, 2)),
                                                            Convert.ToInt32(dateEntry.Substring(1, 1)),
                                                            Convert.ToInt32(dateEntry.Substring(0, 1)));
            }

            return value;
        }

        /// <summary>
        /// Normalize the 6-digit date.
        /// </summary>
        /// <param name="dateEntry">Date that shall be parsed to a DateTime value.</param>
        /// <returns>Date that was parsed to a DateTime value.</returns>
        private static DateTime Normalize6DigitDate(string dateEntry)
        {
            DateTime value = new DateTime();
            if (Convert.ToInt32(dateEntry.Substring(2, 2)) >= 19)
            {
                value = new DateTime(Convert.ToInt32(dateEntry.Substring(2, 4)),
                                     Convert.ToInt32(dateEntry.Substring(1, 1)),
                                     Convert.ToInt32(dateEntry.Substring(0, 1)));
            }
            else if (Convert.ToInt32(dateEntry.Substring(2, 2)) <= 12)
            {
                value = new DateTime(2000 + Convert.ToInt32(dateEntry.Substring(4, 2)),
                                     Convert.ToInt32(dateEntry.Substring(2, 2)),
                                     Convert.ToInt32(dateEntry.Substring(0, 2)));
            }
            else
            {
                throw new NormalizeDateFailedException("The date could not be determined.");
            }

            return value;
        }

        /// <summary>
        /// Opens a string to get a valid date value.
        /// </summary>
        /// <param name="text">String with a date value.</param>
        /// <param name="refDate">Indicates, if the full date convertion, 
        /// which needs month and year to specify the date,  shall be performed or not. 
        /// If 'refDate' equals DateTime.MinValue, the full date convertion will not be performed.
        /// </param>
        /// <returns>A date value. If parameter 'text' was invalid, 'DateTime.MinValue' will be returned.</returns>
        public static DateTime FitDate(string text, DateTime refDate)
        {
            DateTime invalidDate = new DateTime();
            DateTime validDate = new DateTime();

            text = text.Trim();                    // Remove blanks
            text = text.Replace(" ", "");          // Remove all Spaces
            text = text.Replace(",", ".");         // Replace commas with dots

            int intDate;
            if ((refDate != invalidDate) && Int32.TryParse(text, out intDate) && (intDate >= 1) && (intDate <= DateTime.DaysInMonth(refDate.Year, refDate.Month)))
            {
                validDate = Convert.ToDateTime(intDate.ToString("D2") + "." + refDate.Month.ToString("D2") + "." + refDate.Year.ToString("D4"));
            }

            // Convert a 6-digit number like ddmmyy yto dd.mm.yyyy if it's a valid date
            if (refDate == invalidDate)  // convert not locked to a specific month & year
            {
                try
                {
                    if (text.Trim().Length == 6)
                    {
                        string day = string.Format("{0:00}", Convert.ToInt32(text.Substring(0, 2)));
                        string month = string.Format("{0:00}", Convert.ToInt32(text.Substring(2, 2)));
                        string year = string.Format("{0:00}", Convert.ToInt32(text.Substring(4, 2)));
                        if (!DateTime.TryParse(day + "." + month + "." + year, out validDate))
                            validDate = invalidDate;
                    }
                }
                catch (Exception)
                {
                    validDate = invalidDate;
                }
            }

            // Convert a 8-digit number like ddmmyyyy yto dd.mm.yyyy, if it's a valid date
            if (refDate == invalidDate)
            {
                try
                {
                    if (text.Trim().Length == 8)
                    {
                        string day = string.Format("{0:00}", Convert.ToInt32(text.Substring(0, 2)));
                        string month = string.Format("{0:00}", Convert.ToInt32(text.Substring(2, 2)));
                        string year = string.Format("{0:0000}", Convert.ToInt32(text.Substring(4, 4)));
                        if (!DateTime.TryParse(day + "." + month + "." + year, out validDate))
                            validDate = invalidDate;
                    }
                }
                catch (Exception)
                {
                    validDate = invalidDate;
                }
            }

            // Convert yyyy/mm/dd to dd.mm.yyyy if it's a valid date
            if (refDate == invalidDate)
            {
                try
                {
                    if (text.Trim().Length == 10 && text.Contains("/"))
                    {
                        text = text.Substring(3, 2) + "." + text.Substring(0, 2) + "." + text.Substring(6, 4);
                        if (!DateTime.TryParse(text, out validDate))
                            validDate = invalidDate;
                    }
                }
                catch (Exception)
                {
                    validDate = invalidDate;
                }
            }

            // Check if it's a valid date
            if (validDate == invalidDate && !DateTime.TryParse(text, out validDate))
                validDate = invalidDate;

            return validDate;
        }

        #region encrypt & decrypt (modern)

        /// <summary>
        /// Encrypt a string with Rijndael-Symmetric-Cryptography
        /// </summary>
        /// <param name="key">Key for encryption (has to have 16, 24 or 32 entries!)</param>
        /// <param str="textToEncrypt">Text that shall be encrypted</param>
        /// <returns>Encrypted text as string</returns>
        public static string EncryptString(byte[] key, string textToEncrypt)
        {
            if (key.Length != 16 & key.Length != 24 & key.Length != 32)
            {
                throw new System.InvalidOperationException("The key length must must have 16, 24 or 32 entries");
            }

            string EncryptedText = "";
            RijndaelManaged RijndaelCipher = new RijndaelManaged();
            MD5CryptoServiceProvider hash_md5 = new MD5CryptoServiceProvider();
            hash_md5.Clear();

            RijndaelCipher.Key = key;

            RijndaelCipher.GenerateIV();
            byte[] IV = RijndaelCipher.IV;

            MemoryStream MyMemoryStream = new MemoryStream();

            MyMemoryStream.Write(IV, 0, IV.Length);
            CryptoStream MyCryptoStream = new CryptoStream(MyMemoryStream, RijndaelCipher.CreateEncryptor(), CryptoStreamMode.Write);

            // Read data from the input stream
            byte[] PlainText = Encoding.UTF8.GetBytes(textToEncrypt);

            // Encrypt the data
            MyCryptoStream.Write(PlainText, 0, PlainText.Length);
            MyCryptoStream.FlushFinalBlock();

            // Save encrypted string to array
            EncryptedText = Convert.ToBase64String(MyMemoryStream.ToArray());

            // Closing all the crypto and memory streams
            MyMemoryStream.Close();
            MyCryptoStream.Close();
            RijndaelCipher.Clear();
            MyMemoryStream.Dispose();
            MyCryptoStream.Dispose();

            return (EncryptedText);
        }

        /// <summary>
        /// Decrypt a string with Rijndael-Symmetric-Cryptography
        /// </summary>
        /// <param name="key">Key for encryption (has to have 16, 24 or 32 entries!)</param>
        /// <param str="textToDecrypt">Text that shall be decrypted</param>
        /// <returns>Decrypted text as string</returns>
        public static string DecryptString(byte[] key, string textToDecrypt)
        {
            if (key.Length != 16 & key.Length != 24 & key.Length != 32)
            {
                throw new System.InvalidOperationException("The key length must must have 16, 24 or 32 entries");
            }

            RijndaelManaged RijndaelCipher = new RijndaelManaged();
            MD5CryptoServiceProvider hash_md5 = new MD5CryptoServiceProvider();
            const int IVLength = 16;

            hash_md5.Clear();

            // Encrypted data as a byte array
            MemoryStream MyMemoryStream = new MemoryStream(Convert.FromBase64String(textToDecrypt));

            // Get the IV
            byte[] IV = new byte[16];
            MyMemoryStream.Read(IV, 0, IVLength);
            RijndaelCipher.IV = IV;

            // Set the key
            RijndaelCipher.Key = key;

            // Read the encrypted message from the memory stream
            CryptoStream MyCryptoStream = new CryptoStream((Stream)MyMemoryStream, RijndaelCipher.CreateDecryptor(), CryptoStreamMode.Read);

            // Decrypt into the plain text
            byte[] PlainText = new byte[Convert.ToInt32(MyMemoryStream.Length) - IVLength];
            int DecryptedCount = MyCryptoStream.Read(PlainText, 0, PlainText.Length);

            // Return a string from the precrypted bytes
            string DecryptedString = Encoding.UTF8.GetString(PlainText, 0, DecryptedCount);

            // Closing all the crypto and memory streams
            MyMemoryStream.Close();
            MyCryptoStream.Close();
            RijndaelCipher.Clear();
            MyMemoryStream.Dispose();
            MyCryptoStream.Dispose();

            return (DecryptedString);
        }

        #endregion

        #region encrypt & decrypt (simple)

        /// <summary>
        /// Encrypt a given string by an alphabet to decrypt it via DecryptString
        /// </summary>
        /// <param str="text">Textstring that shall be encrypted</param>
        /// <param str="alphabet">Alphabet that will be used to encrypt the string</param>
        /// <param str="translation">Shift of the original value</param>
        /// <returns>Encrypted string</returns>
        public static string EncryptStringSimple(string text, string alphabet, int translation)
        {
            for (int i = 0; i < alphabet.Length - 1; i++)
            {
                for (int j = i + 1; j < alphabet.Length; j++)
                {
                    if (alphabet[i] == alphabet[j])
                    {
                        throw new System.ArgumentException("Multiple entries in the alphabet! The string will be encrypt based the first occurring entry.");
                    }
                }
            }

            int index;
            System.Text.StringBuilder decrypted = new System.Text.StringBuilder();

            for (int idx = 0; idx < text.Length; idx++)
            {
                index = alphabet.IndexOf(text.Substring(idx, 1));

                // Cannot be encrypted? Characters are appended as they were and will be skipped
                if (index == -1)
                {
                    decrypted.Append(text.Substring(idx, 1));
                }
                else
                {
                    int grunt = (1 + Math.Abs(translation) / alphabet.Length) * alphabet.Length + (index + translation);
                    decrypted.Append(alphabet.Substring(grunt % alphabet.Length, 1));
                }
            }

            return decrypted.ToString();
        }

        /// <summary>
        /// Encrypt a given string by an alphabet to decrypt it via DecryptString
        /// </summary>
        /// <param name="text">Textstring that shall be encrypted</param>
        /// <returns>Encrypted string</returns>
        public static string EncryptStringSimple(string text)
        {
            return EncryptStringSimple(text, string.Concat(new char[] { ' ', '0', '1', '2', '3', '4', '5', '6', '7', '8', '9', ';', ',', ':', '.', 'a', 'b', 'c', 'd', 'e', 'f', 'g', 'h', 'i', 'j', 'k', 'l', 'm', 'n', 'o', 'p', 'q', 'r', 's', 't', 'u', 'v', 'w', 'x', 'y', 'z', 'ä', 'ö', 'ü', 'A', 'B', 'C', 'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', 'M', 'N', 'O', 'P', 'Q', 'R', 'S', 'T', 'U', 'V', 'W', 'X', 'Y', 'Z', 'Ä', 'Ö', 'Ü' }), 5);
        }

        /// <summary>
        /// Decrypt a crypted string given by an alphabet
        /// </summary>
        /// <param name="text">Textstring that shall be decrypted</param>
        /// <param name="alphabet">Alphabet that shall be used to decrypt the string</param>
        /// <param name="translation">Shift of the original value</param>
        /// <returns>Decrypted string</returns>
        public static string DecryptStringSimple(string text, string alphabet, int translation)
        {
            return EncryptStringSimple(text, alphabet, -1 * translation);
        }

        /// <summary>
        /// Decrypt a given string
        /// </summary>
        /// <param name="text">Encrypted text that shall be decrypted</param>
        /// <returns>Decrypted string</returns>
        public static string DecryptStringSimple(string text)
        {
            return DecryptStringSimple(text, string.Concat(new char[] { ' ', '0', '1', '2', '3', '4', '5', '6', '7', '8', '9', ';', ',', ':', '.', 'a', 'b', 'c', 'd', 'e', 'f', 'g', 'h', 'i', 'j', 'k', 'l', 'm', 'n', 'o', 'p', 'q', 'r', 's', 't', 'u', 'v', 'w', 'x', 'y', 'z', 'ä', 'ö', 'ü', 'A', 'B', 'C', 'D', 'E', 'F', 'G', 'H', 'I', 'J', 'K', 'L', 'M', 'N', 'O', 'P', 'Q', 'R', 'S', 'T', 'U', 'V', 'W', 'X', 'Y', 'Z', 'Ä', 'Ö', 'Ü' }), 5);
        }

        #endregion

        #region mail address functions

        /// <summary>
        /// Determine mail addresses in a text and returns valid found entries
        /// </summary>
        /// <param name="text">Text that shall be checked for mail addresses</param>
        /// <returns>List of found mail addresses</returns>
        public static List<string> GetMailAdresses(string text)
        {
            List<string> mailEntries = new List<string>();
            Regex regExMailValidator = new Regex(@"^(?(\"")(\"".+?\""@)|(([0-9a-zA-Z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])" + @"*)(?<=[0-9a-zA-Z])@))(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,6}))$");

            string[] entries = text.Split(new char[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
            if ((entries != null) && (entries.Length > 0))
            {
                for (int i = 0; i < entries.Count(); i++)
                {
                    entries[i] = entries[i].Trim();
                    if (entries[i].Contains("@"))
                    {
                        // Check if enclosing value is a valid mail address
                        if (regExMailValidator.IsMatch(entries[i]))
                        {
                            mailEntries.Add(entries[i]);
                        }
                        else if (regExMailValidator.IsMatch(entries[i].Substring(0, entries[i].Length - 1)))
                        {
                            mailEntries.Add(entries[i].Substring(0, entries[i].Length - 1));
                        }
                    }
                }
            }

            return (mailEntries);
        }

        #endregion

        #region userName

        /// <summary>
        /// Returns only the native Windows user name without domain name from a Windows user name that 
        /// shall have the more common form domainName\\userName.
        /// </summary>
        /// <param name="windowsUserName">Common Windows user name in Windows-Syntax</param>
        /// <returns>Native Windows user name</returns>
        public static string GetNativeWindowsUserName(string windowsUserName)
        {
            string result = "";
            if (windowsUserName.Length > 0)
            {
                int index = windowsUserName.LastIndexOf("\\");
                result = windowsUserName.Substring(index + 1);
                if (index == -1)
                {
                    result = windowsUserName;
                }
            }

            return (result);
        }

        #endregion

        #region Determine number ranges

        /// <summary>
        /// Determine number ranges by a string in the following format: "1-3,5".
        /// </summary>
        /// <param name="stringWithRanges">String with ranges.</param>
        /// <returns>Found ranges as tuple.</returns>
        public static List<Tuple<int, int>> DetermineNumberRanges(string stringWithRanges)
        {
            Regex notAllowedChars = new Regex(@"[^\d ,-:]");
            if (notAllowedChars.IsMatch(stringWithRanges))
            {
                throw new ArgumentException(Resources.DetermineNumberRangesException03);
            }

            List<Tuple<int, int>> resultList = new List<Tuple<int, int>>();

            foreach (string singleRange in stringWithRanges.Trim().Split(new char[] { ',' }))
            {
                string[] ranges = singleRange.Trim().Split(new char[] { '-', ':' });
                int[] rangesAsInt;

                try
                {
                    rangesAsInt = Array.ConvertAll(ranges, s => int.Parse(s.Trim()));
                }
                catch
                {
                    throw new ArgumentException(Resources.DetermineNumberRangesException01);
                }

                if (rangesAsInt.Count() == 1)
                {
                    resultList.Add(new Tuple<int, int>(rangesAsInt[0], rangesAsInt[0]));
                }
                else if (rangesAsInt.Count() == 2)
                {
                    if (rangesAsInt[0] <= rangesAsInt[1])
                    {
                        resultList.Add(new Tuple<int, int>(rangesAsInt[0], rangesAsInt[1]));
                    }
                    else
                    {
                        throw new ArgumentException(Resources.DetermineNumberRangesException02);
                    }
                }
                else
                {
                    throw new ArgumentException(Resources.DetermineNumberRangesException03);
                }
            }

            return (resultList);
        }

        #endregion

        #region ReplaceFirst, ReplaceCaseUnsensitive, FitDamagedUTF8

        /// <summary>
        /// Replaces the first occurence of a specific value in a string with a new value.
        /// </summary>
        /// <param name="text">Original string that shall be changed.</param>
        /// <param name="search">Search value that will be replaced.</param>
        /// <param name="replace">Replacement value that will replace the search value.</param>
        /// <returns></returns>
        public static string ReplaceFirst(string text, string search, string replace)
        {
            if (replace == null)
            {
                return (text);
            }

            int pos = text.IndexOf(search);
            if (pos < 0)
            {
                return text;
            }

            return text.Substring(0, pos) + replace + text.Substring(pos + search.Length);
        }

        /// <summary>
        /// Performs a case unsensitive replace in a text.
        /// </summary>
        /// <param name="searchValue">Search value that shall be replaced.</param>
        /// <param name="newValue">New value that shall be used instead the search value.</param>
        /// <param name="text">Text in which the changes shall be performed.</param>
        /// <returns>Replaced text.</returns>
        public static string ReplaceCaseUnsensitive(string searchValue, string newValue, string text)
        {
            string resultText = text;
            bool execRepl = true;

            if (text == null || text.Length == 0)
            {
                execRepl = false;
            }

            if (execRepl && (searchValue == null || searchValue.Length == 0))
            {
                execRepl = false;
            }

            if (execRepl && (newValue != null && newValue.Length >= 0 && newValue.ToUpper() == searchValue.ToUpper()))
            {
                execRepl = false;
            }

            if (execRepl)
            {
                if (newValue == null) newValue = "";
                string retContent = searchValue.ToUpper();
                int posAlreadyProc = 0;
                bool bOK = true;
                int replLength = retContent.Length;

                while (bOK)
                {
                    bOK = false;
                    string strUpperText = text.ToUpper();
                    int pos = strUpperText.IndexOf(retContent, posAlreadyProc);
                    if (pos >= 0)
                    {
                        string strLeft = text.Substring(0, pos);
                        string strRight = text.Substring(pos + replLength, strUpperText.Length - replLength - pos);
                        text = strLeft + newValue + strRight;
                        posAlreadyProc = (strLeft + newValue).Length;
                        bOK = true;
                    }
                }
                resultText = text;
            }

            return resultText;
        }

        /// <summary>
        /// Replaces the damaged UTF8 characters by the proper ones!
        /// </summary>
        /// <param name="text">Text, that shall be replaced</param>
        /// <returns>Text with the proper signs</returns>
        public static string FitDamagedUTF8Text(string text)
        {
            return text.Replace("A\u00A4", "Ä")
                       .Replace("A?", "Ü")
                       .Replace("A\u00BC", "ü")
                       .Replace("\u00C3", "ß")
                       .Replace("A\u00B6", "Ö")
                       .Replace("\uFFFD", "ö")
                       .Replace("\u0192", "")
                       .Replace("\u0178", "");
        }

        #endregion

        /// <summary>
        /// Changes EU-Info to their propper values (country code 'Grece' 'GR' to 'EL')
        /// </summary>
        /// <param name="euInfo">EU countrycode that shall be used.</param>
        /// <returns>Propper EU-Infodata</returns>
        public static string ChangeGreece(string euInfo)
        {
            string result = "";
            string euInfoNew = euInfo.Trim().ToUpper();
            if ((euInfoNew.Length > 0) && (euInfoNew.StartsWith("GR")))
            {
                if (euInfoNew.Length == 2)
                {
                    euInfoNew = "EL";
                }
                else
                {
                    euInfoNew = "EL" + euInfoNew.Substring(2, euInfoNew.Length - 2);
                }
                result = euInfoNew;
            }
            else
            {
                result = euInfo;
            }
            return (result);
        }

        /// <summary>
        /// Returns a number from a textstring
        /// </summary>
        /// <param name="value">Textstring which shall be evaluated.</param>
        /// <returns>Number of a Textstring</returns>
        public static int FitInt32(string value)
        {
            int result = 0;
            value = Regex.Replace(value, "[^0-9]", "");
            if (value.Trim().Length > 0)
            {
                result = Convert.ToInt32(value);
            }
            return (result);
        }

        /// <summary>
        /// Removes some standard special characters from a string
        /// </summary>
        /// <param name="text">Textstring where the special characters should be removed</param>
        /// <returns>Textstring without special characters</returns>
        public static string RemoveSpecialCharacters(string text)
        {
            string[] invChars = new string[] { "!", "\"", "§", "$", "%", "/", "(", ")", "=", "?", "´", "`" };
            foreach (string invChar in invChars)
            {
                text = text.Replace(invChar, "");
            }
            return text;
        }

        /// <summary>
        /// Removes some standard special characters from the beginning of a string
        /// </summary>
        /// <param name="text">Textstring where the special characters should be removed</param>
        /// <returns>Textstring without leading special characters</returns>
        public static string RemoveInvalidLeadingChars(string text)
        {
            string[] invChars = new string[] { "-", " ", "/", "\\", "(", ")", "*", "+", "#", ".", "'", ",", ";" };
            if (text.Length > 0)
            {
                bool repeat = true;
                while (repeat && text.Length > 0)
                {
                    repeat = false;
                    string chr = text.Substring(0, 1);
                    if (invChars.Contains(chr))
                    {
                        text = text.Substring(1, text.Length - 1);
                        repeat = true;
                    }
                }
            }
            return (text.Trim());
        }

        /// <summary>
        /// Remove given words from a text.
        /// </summary>
        /// <param name="wordsToBeRemoved">Array of string, which include the words to be removed.</param>
        /// <param name="text">Text from which the words shall be removed.</param>
        /// <returns>Text without the removed words.</returns>
        public static string RemoveWordsFromString(string[] wordsToBeRemoved, string text, bool ignoreCase)
        {
            if (wordsToBeRemoved == null)
            {
                throw new ArgumentException(Resources.ErrorRemoveWordsFromStringWordsToRemovedIsNull);
            }

            if (text == null)
            {
                throw new ArgumentException(Resources.ErrorRemoveWordsFromStringTextIsNull);
            }

            if (wordsToBeRemoved.Any(e => e.Trim().Contains(" ")))
            {
                throw new ArgumentException(Resources.ErrorRemoveWordsFromStringWordsToRemovedContainsBlanks);
            }

            List<string> textSplitted = text.Split(' ').ToList();

            if (ignoreCase)
            {
                textSplitted = textSplitted.Where(e => !wordsToBeRemoved.Any(f => e.Trim().ToUpper() == f.Trim().ToUpper())).ToList();
            }
            else
            {
                textSplitted = textSplitted.Where(e => !wordsToBeRemoved.Any(f => e.Trim() == f.Trim())).ToList();
            }

            return (string.Join(" ", textSplitted));
        }

        /// <summary>
        /// Special split function.
        /// </summary>
        /// <param name="value">Textstring that shall be splitted.</param>
        /// <param name="splitters">Array of strings that shall be used as splitters.</param>
        /// <param name="returnSplitters">Indicates, if the splitters shall be returned (true) or not (false))</param>
        /// <param name="removeEmptyValues">Indicates, if empty values shall be removed from the list (true) or not (false))</param>
        /// <param name="trimValues">Indicates, if result values shall be trimmed (true) or not (false))</param>
        /// <returns></returns>
        public static List<string> Split(string value, string[] splitters, bool returnSplitters, bool removeEmptyValues, bool trimValues)
        {
            List<string> resultList = new List<string>();

            List<string> splittersList = null;

            if (value.Trim().Length > 0)
            {
                splittersList = splitters?.ToList();
                if (splittersList != null)
                {
                    splittersList = splittersList.Cast<string>().Where(e => e.Length > 0).OrderByDescending(e => e.Length).ToList();
                    if (splittersList != null && splittersList.Count > 0)
                    {
                        bool splitterFound = true;
                        while (splitterFound)
                        {
                            Int32 minPos = Int32.MaxValue;
                            String minSplitter = "";

                            foreach (string splitter in splittersList)
                            {
                                Int32 pos = value.IndexOf(splitter);
                                if (pos >= 0 && pos < minPos)
                                {
                                    minPos = pos;
                                    minSplitter = splitter;
                                }
                            }

                            if (minPos != Int32.MaxValue)
                            {
                                string val = value.Substring(0, minPos);
                                AddSplittedValue(resultList, val, removeEmptyValues, trimValues);
                                if (returnSplitters)
                                {
                                    resultList.Add(minSplitter);
                                }

                                value = value.Substring(minPos + minSplitter.Length, value.Length - (minPos + minSplitter.Length));
                            }
                            else
                            {
                                AddSplittedValue(resultList, value, removeEmptyValues, trimValues);
                                splitterFound = false;
                            }
                        }
                    }
                }
            }
            return resultList;
        }

        /// <summary>
        /// Add a splitted value to the <see cref="List{string}"/>.
        /// </summary>
        /// <param name="resultList">The resultList where the value shall be added to.</param>
        /// <param name="valueToAdd">Value which shall be added.</param>
        /// <param name="ignoreEmptyValues">Indicates wheater empty strings shall be ignored or not.</param>
        /// <param name="trimValues">Indicates wheater splitted values shall be trimmed or not.</param>
        private static void AddSplittedValue(List<string> resultList, string valueToAdd, bool ignoreEmptyValues, bool trimValues)
        {
            bool execAdd = true;
            if (valueToAdd.Trim().Length == 0)
            {
                if (ignoreEmptyValues)
                {
                    execAdd = false;
                }
            }
            if (execAdd)
            {
                if (trimValues)
                {
                    valueToAdd = valueToAdd.Trim();
                }
            }

            if (execAdd)
            {
                resultList.Add(valueToAdd);
            }
        }

        /// <summary>
        /// Returns the bytes of a Hex-based string.
        /// </summary>
        /// <param name="hex">Hex-based string, which containes the "Hex-Code" of the characters.</param>
        /// <returns>Resulting byte-array.</returns>
        public static byte[] HexStringToByteArray(string hex)
        {
            byte[] result = new byte[0];
            int numChars = hex.Length;

            if (!Regex.IsMatch(hex, @"^[a-fA-F0-9]+$"))
            {
                throw new ArgumentException(hex + " is not a valid value because it contains non hex-values!");
            }

            if (numChars % 2 == 1)
            {
                throw new ArgumentException(hex + " is not a valid value because the number of characters is odd!");
            }

            result = new byte[numChars / 2];
            for (int i = 0; i < numChars; i += 2)
            {
                result[i / 2] = Convert.ToByte(hex.Substring(i, 2), 16);
            }

            return result;
        }
    }
}
