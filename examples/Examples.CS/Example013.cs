/*
 * Looks up the country whose ISO2 code matches and whose validity period contains the given date,
 * defaulting to today. It prints the country's codes and the VAT rates valid on that date, taken
 * from the first fiscal entry listing the country. With a third argument, the full country list is
 * written as JSON and read straight back to show the count, date and version.
 */
using System;
using System.Linq;
using System.Text;
using Ixnovia.Model.Countries;
using Ixnovia.Model.Countries.Data;

namespace Examples
{
    /// <summary>013: country codes and EU VAT rates of a country on a date; with a .json file name the country list is written there and read back.
    /// Arguments: ISO2 code [date] [file.json].</summary>
    public static class Example013
    {
        public static int Run(string[] args)
        {
            if (args.Length < 1)
            {
                Console.Error.WriteLine("Aufruf: 013 <ISO2-Code> [Datum] [Datei.json]");
                return 2;
            }
            DateTime date = args.Length > 1 ? Convert.ToDateTime(args[1]) : DateTime.Today;
            var countries = new CountryGenerator().Countries;
            // ToUpper lets "de" match "DE", and the date window selects the record valid on that
            // day when a code has several versions.
            var country = countries.FirstOrDefault(c => c.Iso2Code == args[0].ToUpper() && c.ValidFrom <= date && c.ValidTo >= date);
            if (country == null)
            {
                Console.WriteLine("Kein Land " + args[0] + " am " + date.ToShortDateString());
                return 1;
            }
            Console.WriteLine($"{country.CountryName}: ISO3 {country.Iso3Code}, IOC {country.IOCCode}, Kfz {country.CarCountryCode}, USt-Id {country.VATIDCode}, Währung {country.CurrencyCode}, EU {country.IsEUCountry}");
            // When no fiscal entry lists the country, fiscal is null and the null-coalescing
            // fallback yields an empty sequence, so no rate lines print.
            var fiscal = new EUFiscalInfoGenerator().EUFiscalInfos.FirstOrDefault(f => f.Countries.Contains(country.Iso2Code));
            foreach (VATRateInfo rate in fiscal?.VATRateInfos.Where(r => r.ValidFrom <= date && r.ValidTo >= date) ?? Enumerable.Empty<VATRateInfo>())
            {
                Console.WriteLine($"  USt {rate.VATType}: {rate.Percentage} % ({rate.ValidFrom.ToShortDateString()} - {rate.ValidTo.ToShortDateString()})");
            }
            if (args.Length > 2)
            {
                // The file is stamped with today's short date and version "1.0" and then read back
                // with UTF-8, so the printed count reflects what was written.
                new JsonWriter<Country>().CreateJSONFile(args[2], DateTime.Today.ToShortDateString(), "1.0", countries);
                var container = new JsonReader<Country>().ReadJsonContainer(args[2], Encoding.UTF8);
                Console.WriteLine($"{args[2]}: {container.RemoteDataItems.Count} Länder, Stand {container.CreationDate.ToShortDateString()}, Version {container.Version}");
            }
            return 0;
        }
    }
}
