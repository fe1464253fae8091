/*
 * Pairs the first argument, used as a description, with the remaining arguments parsed as decimals
 * in one molecule. It prints the description, the values separated by semicolons, and their sum,
 * so "Preis 1,5 2" prints a sum of 3,5 under German culture.
 */
using System;
using System.Linq;
using Ixnovia.Model.Molecule;

namespace Examples
{
    /// <summary>030: pairs a description with its values in one DataMolecule and prints it.</summary>
    public static class Example030
    {
        public static int Run(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("Aufruf: 030 <Bezeichnung> <Wert> [<Wert> ...]");
                return 2;
            }
            var molecule = new DataMolecule<string, decimal[]>(args[0], args.Skip(1).Select(decimal.Parse).ToArray());
            Console.WriteLine($"{molecule.Informations}: {string.Join("; ", molecule.Values)} (Summe {molecule.Values.Sum()})");
            return 0;
        }
    }
}
