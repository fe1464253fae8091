/*
 * Checks the generated country and EU fiscal data, then a JSON write/read round trip of countries.
 * Each ISO2, ISO3 and IOC code must belong to at most one country name, and each currency code
 * must be three capital letters. Standard VAT periods must follow each other without gap or
 * overlap. The reader tests write temp files that finally blocks delete, and check how a reused
 * JsonReader answers for good, broken, missing and wrongly named files.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Ixnovia.Model.Countries;
using Ixnovia.Model.Countries.Data;
using Xunit;

namespace CsTests
{
    public class P013_CountriesDataTests
    {
        [Fact]
        public void CountryGenerator_EachCodeBelongsToOneCountry()
        {
            var countries = new CountryGenerator().Countries;

            // Runs the same check once per code selector. Empty codes are left out, and a code
            // repeated across entries with one CountryName passes, because only distinct names are
            // counted.
            foreach (Func<Country, string> code in new Func<Country, string>[] { c => c.Iso2Code, c => c.Iso3Code, c => c.IOCCode })
            {
                var shared = countries.Where(c => code(c) != "").GroupBy(code).Where(g => g.Select(c => c.CountryName).Distinct().Count() > 1).Select(g => g.Key);
                Assert.Empty(shared);
            }
            Assert.All(countries, c => Assert.Matches("^[A-Z]{3}$", c.CurrencyCode));
            // Spot-checks five ISO2 codes. Single requires each to occur exactly once, and the
            // test compares its ISO3 code and currency joined by a blank.
            Assert.Equal(new[] { "LKA LKR", "FRO DKK", "FJI FJD", "WLF XPF", "NPL NPR" },
                new[] { "LK", "FO", "FJ", "WF", "NP" }.Select(iso2 => countries.Single(c => c.Iso2Code == iso2)).Select(c => c.Iso3Code + " " + c.CurrencyCode));
        }

        [Fact]
        public void EUFiscalInfoGenerator_StandardRateHasNoGapOrOverlap()
        {
            var infos = new EUFiscalInfoGenerator().EUFiscalInfos;

            foreach (var info in infos.Where(i => i.VATRateInfos.Count > 0))
            {
                // Normal-rate periods are sorted by start date. Each period must then begin on the
                // day after the previous one ends, which rules out both gaps and overlaps.
                var basic = info.VATRateInfos.Where(v => v.VATType == VATRateInfo.EUVATTypes.Normal).OrderBy(v => v.ValidFrom).ToList();
                for (int i = 1; i < basic.Count; i++)
                {
                    // The message names the country and both boundary dates, so a failing pair can
                    // be found in the data.
                    Assert.True(basic[i].ValidFrom == basic[i - 1].ValidTo.AddDays(1), info.Countries[0] + ": " + basic[i - 1].ValidTo.ToShortDateString() + " / " + basic[i].ValidFrom.ToShortDateString());
                }
            }
            var nl = infos.Single(i => i.Countries.Contains("NL")).VATRateInfos;
            // Picks the single Normal-rate period covering the given day for the entry whose
            // Countries include "NL"; Single fails on none or on an overlap.
            Assert.Equal(19, nl.Single(v => v.VATType == VATRateInfo.EUVATTypes.Normal && v.ValidFrom <= new DateTime(2012, 6, 1) && v.ValidTo >= new DateTime(2012, 6, 1)).Percentage);
        }

        [Fact]
        public void JsonWriterAndReader_RoundTripCountries()
        {
            string file = Path.Combine(Path.GetTempPath(), "P013_" + Guid.NewGuid().ToString("N") + ".json");
            try
            {
                var countries = new CountryGenerator().Countries;
                new JsonWriter<Country>().CreateJSONFile(file, "01.03.2024", "1.0", countries);

                var container = new JsonReader<Country>().ReadJsonContainer(file, Encoding.UTF8);

                Assert.Equal((new DateTime(2024, 3, 1), 99, "1.0"), (container.CreationDate, container.RemoteDataType, container.Version));
                // Compares ISO2 code, currency and ValidTo year item by item, so both the count
                // and the order of the read items must match.
                Assert.Equal(countries.Select(c => c.Iso2Code + c.CurrencyCode + c.ValidTo.Year), container.RemoteDataItems.Select(c => c.Iso2Code + c.CurrencyCode + c.ValidTo.Year));
            }
            finally
            {
                File.Delete(file);
            }
        }

        [Fact]
        public void JsonReader_FailedReadOnReusedReaderReturnsNoContainer()
        {
            string good = Path.Combine(Path.GetTempPath(), "P013_" + Guid.NewGuid().ToString("N") + ".json");
            string broken = Path.Combine(Path.GetTempPath(), "P013_" + Guid.NewGuid().ToString("N") + ".json");
            try
            {
                // Two countries are enough for a valid file to read back.
                new JsonWriter<Country>().CreateJSONFile(good, "01.03.2024", "1.0", new CountryGenerator().Countries.Take(2).ToList());
                File.WriteAllText(broken, "{ kein JSON");
                var reader = new JsonReader<Country>();

                Assert.NotNull(reader.ReadJsonContainer(good, Encoding.UTF8));
                // On the same reader, after a successful read, broken JSON and a missing file each
                // return null rather than the earlier container. A path ending in .txt throws
                // ApplicationException.
                Assert.Null(reader.ReadJsonContainer(broken, Encoding.UTF8));
                Assert.Null(reader.ReadJsonContainer(good + ".missing.json", Encoding.UTF8));
                Assert.Throws<ApplicationException>(() => reader.ReadJsonContainer(Path.ChangeExtension(good, ".txt"), Encoding.UTF8));
            }
            finally
            {
                File.Delete(good);
                File.Delete(broken);
            }
        }
    }
}
