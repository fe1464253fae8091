using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.IO;
using Ixnovia.Model.Countries;
using Newtonsoft.Json;

namespace Examples
{
    /// <summary>014: reads a JSON list of countries, checks each against its validation rules and writes
    /// the valid ones back as JSON (second argument, else to the console).</summary>
    public static class Example014
    {
        public static int Run(string[] args)
        {
            if (args.Length == 0)
            {
                Console.Error.WriteLine("Aufruf: 014 <Länder.json> [<Ausgabe.json>]");
                return 2;
            }
            var valid = new List<Country>();
            foreach (var country in JsonConvert.DeserializeObject<List<Country>>(File.ReadAllText(args[0])))
            {
                var errors = new List<ValidationResult>();
                if (Validator.TryValidateObject(country, new ValidationContext(country), errors, true)) valid.Add(country);
                Console.WriteLine($"{country.CountryName} ({country.Iso2Code}, {country.CurrencyCode}, EU: {country.IsEUCountry}): " + (errors.Count == 0 ? "gültig" : string.Join(" ", errors)));
            }
            var json = JsonConvert.SerializeObject(valid, Formatting.Indented);
            if (args.Length > 1) File.WriteAllText(args[1], json); else Console.WriteLine(json);
            return 0;
        }
    }
}
