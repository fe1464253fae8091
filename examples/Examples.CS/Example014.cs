using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using Ixnovia.Model.Countries;
using Newtonsoft.Json;

namespace Examples
{
    /// <summary>014: checks a country and its standard VAT rate by the model's rules and prints them as JSON.
    /// Arguments: name ISO2 ISO3 currency VAT percentage.</summary>
    public static class Example014
    {
        public static int Run(string[] args)
        {
            if (args.Length < 5)
            {
                Console.Error.WriteLine("Aufruf: 014 <Name> <ISO2> <ISO3> <Währung> <USt-Satz>");
                return 2;
            }
            var country = new Country(DateTime.MinValue, new DateTime(2100, 12, 31), args[0], args[1], args[2], "", "", "", args[3], false);
            var rate = new VATRateInfo(VATRateInfo.EUVATTypes.Normal, DateTime.MinValue, new DateTime(2100, 12, 31), Convert.ToDecimal(args[4]));
            var errors = new List<ValidationResult>();
            Validator.TryValidateObject(country, new ValidationContext(country), errors, true);
            Validator.TryValidateObject(rate, new ValidationContext(rate), errors, true);
            errors.ForEach(e => Console.WriteLine("Fehler: " + e.ErrorMessage));
            Console.WriteLine(JsonConvert.SerializeObject(new { country, rate }, Formatting.Indented));
            return errors.Count == 0 ? 0 : 1;
        }
    }
}
