/*
 * Dispatches on the first argument to one of three numeric jobs: combining two bytes into a word
 * and splitting it back, listing the active digit indices of a binary string, or allocating an
 * amount over invoice items. Any other or missing job prints usage and returns 2. Values are
 * parsed with the current culture, and a failed parse raises an exception.
 */
using System;
using System.Linq;
using Ixnovia.Math;

namespace Examples
{
    /// <summary>012: word/byte conversion, active digits of a binary value and the split of an ancillary
    /// service amount over the tax rates of invoice items ("Steuersatz:Brutto").</summary>
    public static class Example012
    {
        public static int Run(string[] args)
        {
            switch (args.FirstOrDefault())
            {
                case "wort":
                    // byte.Parse only accepts values from 0 to 255; anything larger throws before
                    // the word is built.
                    var word = Mathfunctions.Bytes2Word(byte.Parse(args[1]), byte.Parse(args[2]));
                    Console.WriteLine($"Wort {word}: High {Mathfunctions.HighByte(word)}, Low {Mathfunctions.LowByte(word)}");
                    return 0;
                case "bits":
                    Console.WriteLine("Aktive Stellen: " + string.Join(", ", Mathfunctions.GetActiveDigitsIndizes(args[1])));
                    return 0;
                case "umlage":
                    // Arguments from the fourth on are "rate:gross" pairs; "19:119" yields an item
                    // with 119 in both amount positions and 19 as rate.
                    var items = args.Skip(3).Select(a => a.Split(':')).Select(p => new InvoiceItemAmount(decimal.Parse(p[1]), decimal.Parse(p[1]), decimal.Parse(p[0]))).ToList();
                    // The first amount argument is passed before the EUR amount, and each
                    // allocated part is printed per tax rate.
                    foreach (var part in Mathfunctions.AllocateAncillaryServiceAmount(items, decimal.Parse(args[1]), decimal.Parse(args[2])))
                        Console.WriteLine($"{part.VATPercentage} %: {part.GrossAmount} (EUR {part.GrossAmountEUR})");
                    return 0;
                default:
                    Console.Error.WriteLine("Aufruf: 012 wort <High> <Low> | 012 bits <Binärwert> | 012 umlage <Betrag> <Betrag EUR> <Steuersatz:Brutto> ...");
                    return 2;
            }
        }
    }
}
