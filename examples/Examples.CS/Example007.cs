/*
 * Prints configuration entries or transaction IDs, depending on the arguments. With -a, it reads
 * allocation entries from a JSON array and prints them in ascending Priority order. Otherwise, it
 * takes its text either from a single existing file or from all arguments joined together. It then
 * prints every match of the transaction-ID pattern and notes whether a memo marker occurs.
 */
using System;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Ixnovia.Company.PayPal.Model;
using Newtonsoft.Json;

namespace Examples
{
    /// <summary>007: lists the PayPal transaction IDs in a text (arguments or a file such as a PayPal download),
    /// or with -a reads PayPalItemTypeAllocationInfo settings from a JSON file.</summary>
    public static class Example007
    {
        public static int Run(string[] args)
        {
            if (args.Length == 0)
            {
                Console.Error.WriteLine("Aufruf: 007 <Text oder Datei> | 007 -a <Zuordnungen.json>");
                return 2;
            }
            if (args[0] == "-a")
            {
                // OrderBy sorts ascending by Priority, so the lowest value prints first; entries
                // with equal priority keep their JSON order.
                foreach (var info in JsonConvert.DeserializeObject<PayPalItemTypeAllocationInfo[]>(File.ReadAllText(args[1])).OrderBy(i => i.Priority))
                    Console.WriteLine($"Priorität {info.Priority}: Typ {info.PayPalItemType}, TE {string.Join("/", info.TECodes ?? new())}, Texte {string.Join("/", info.Descriptions ?? new())} -> \"{info.DescriptionToApply}\"");
                return 0;
            }
            // A lone argument naming an existing file is read as the text; anything else is joined
            // with spaces, so "a b" becomes "a b".
            var text = args.Length == 1 && File.Exists(args[0]) ? File.ReadAllText(args[0]) : string.Join(" ", args);
            foreach (Match match in Regex.Matches(text, Constants.PayPalTransactionIdRegExPattern))
                Console.WriteLine("Transaktion: " + match.Value);
            if (text.Contains(Constants.PayPalSaldoAuswirkMemo)) Console.WriteLine("Enthält Memo-Buchungen (ohne Saldoauswirkung).");
            return 0;
        }
    }
}
