/*
 * Runs the chosen string helper on its arguments and prints the results. The job name is
 * lowercased, and a run with fewer than two arguments falls through to usage with exit code 2.
 * Jobs needing extra arguments index them directly, so too few arguments raise an exception.
 */
using System;
using System.Linq;
using System.Security.Cryptography;
using Ixnovia.Strings;

namespace Examples
{
    /// <summary>017: string functions. Arguments: job and its input, e.g. datum 318 | name "Herr Hans Müller" "Müller Hans" | anonym a z |
    /// verschluesseln Text | mail "Text" | bereinigen Text | ersetzen Suche Neu Text | split Text Trenner | bereiche 1-3,5 | hex 4a6f.</summary>
    public static class Example017
    {
        public static int Run(string[] args)
        {
            // A job alone without input gives the empty job and so the usage branch.
            string job = args.Length > 1 ? args[0].ToLower() : "";
            switch (job)
            {
                case "datum":
                    Console.WriteLine("NormalizeDate: " + Stringfunctions.NormalizeDate(args[1]).ToShortDateString());
                    // For inputs of at most two trimmed characters, today is passed as the
                    // reference date; longer inputs get DateTime.MinValue.
                    Console.WriteLine("FitDate:       " + Stringfunctions.FitDate(args[1], args[1].Trim().Length <= 2 ? DateTime.Today : DateTime.MinValue).ToShortDateString());
                    break;
                case "name":
                    // Both names are shown after preparation and compared with the flag false and
                    // the value 3.
                    Console.WriteLine(Stringfunctions.PrepareName(args[1], true) + " / " + Stringfunctions.PrepareName(args[2], true) + ": gleich = " + Stringfunctions.IsNameEqual(args[1], args[2], false, 3));
                    break;
                case "anonym":
                    // Each pair prints as original>anonymous for the character range between the
                    // first characters of the two arguments.
                    Console.WriteLine(string.Join(" ", Stringfunctions.GetAnonymCharset(args[1][0], args[2][0]).Select(c => c.originalValue + ">" + c.anonymValue)));
                    break;
                case "verschluesseln":
                    // A fresh random 32-byte key is made on every run and never stored, so the
                    // encrypted text differs each time and can only be decrypted within the same
                    // run.
                    byte[] key = new byte[32];
                    new RNGCryptoServiceProvider().GetBytes(key);
                    string aes = Stringfunctions.EncryptString(key, args[1]);
                    string simple = Stringfunctions.EncryptStringSimple(args[1]);
                    Console.WriteLine("AES:        " + aes + " -> " + Stringfunctions.DecryptString(key, aes));
                    Console.WriteLine("Verschoben: " + simple + " -> " + Stringfunctions.DecryptStringSimple(simple));
                    break;
                case "mail":
                    Stringfunctions.GetMailAdresses(args[1]).ForEach(Console.WriteLine);
                    break;
                case "bereinigen":
                    // The cleaning helpers are nested, so the damaged-UTF-8 fix runs first, then
                    // special-character removal, then leading-character trimming. The integer and
                    // character-change results use the raw input.
                    Console.WriteLine(Stringfunctions.RemoveInvalidLeadingChars(Stringfunctions.RemoveSpecialCharacters(Stringfunctions.FitDamagedUTF8Text(args[1]))) + " | Zahl " + Stringfunctions.FitInt32(args[1]) + " | " + Stringfunctions.ChangeGreece(args[1]));
                    break;
                case "ersetzen":
                    // The first argument is both the search term and the word to remove, and the
                    // third argument is the text worked on in both calls.
                    Console.WriteLine(Stringfunctions.ReplaceCaseUnsensitive(args[1], args[2], args[3]) + " | " + Stringfunctions.RemoveWordsFromString(new[] { args[1] }, args[3], true));
                    break;
                case "split":
                    // Every argument after the text is a separator, and each result is quoted so
                    // empty or padded parts stay visible.
                    Console.WriteLine(string.Join(" | ", Stringfunctions.Split(args[1], args.Skip(2).ToArray(), true, false, true).Select(v => "'" + v + "'")));
                    break;
                case "bereiche":
                    // Each range prints as start and end, for example "1-3,5" is shown through
                    // Item1 and Item2 of each tuple.
                    Console.WriteLine(string.Join(", ", Stringfunctions.DetermineNumberRanges(args[1]).Select(r => r.Item1 + " bis " + r.Item2)));
                    break;
                case "hex":
                    // BitConverter.ToString shows the bytes as dash-separated hex pairs.
                    Console.WriteLine(BitConverter.ToString(Stringfunctions.HexStringToByteArray(args[1])));
                    break;
                default:
                    Console.Error.WriteLine("Aufruf: 017 <datum|name|anonym|verschluesseln|mail|bereinigen|ersetzen|split|bereiche|hex> <Eingabe...>");
                    return 2;
            }
            return 0;
        }
    }
}
