/*
 * Tests the country model classes with Newtonsoft.Json and DataAnnotations. A Country and an
 * EUFiscalInfo with nested VAT rate, delivery threshold and exception lists survive a
 * serialize/deserialize round trip. A Country JSON without CurrencyCode is refused, and validation
 * fails for a wrong code length, a missing name and a VAT rate of 100.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using Ixnovia.Model.Countries;
using Newtonsoft.Json;
using Xunit;

namespace CsTests
{
    public class P014_CountriesTests
    {
        /// <summary>
        /// The round trip reads back "Deutschland", "DEU", "EUR" and true. These show which
        /// arguments land in CountryName, Iso3Code, CurrencyCode and IsEUCountry.
        /// </summary>
        private static Country Germany() => new Country(new DateTime(1990, 10, 3), DateTime.MaxValue, "Deutschland", "DE", "DEU", "GER", "D", "DE", "EUR", true);

        [Fact]
        public void Models_JsonRoundTrip()
        {
            var vat = new VATRateInfo(VATRateInfo.EUVATTypes.Reduced1, new DateTime(2007, 1, 1), DateTime.MaxValue, 7m);
            var fiscal = new EUFiscalInfo(new DateTime(2021, 7, 1), DateTime.MaxValue, new List<string> { "DE", "AT" },
                new List<VATRateInfo> { vat }, new List<DeliveryThresholdInfo> { new DeliveryThresholdInfo(new DateTime(2021, 7, 1), DateTime.MaxValue, 10000m, "EUR") },
                new List<VATExceptionInfo> { new VATExceptionInfo(new DateTime(2000, 1, 1), DateTime.MaxValue, "27498", "Helgoland") });

            var country = JsonConvert.DeserializeObject<Country>(JsonConvert.SerializeObject(Germany()));
            var back = JsonConvert.DeserializeObject<EUFiscalInfo>(JsonConvert.SerializeObject(fiscal));

            Assert.Equal(("Deutschland", "DEU", "EUR", true), (country.CountryName, country.Iso3Code, country.CurrencyCode, country.IsEUCountry));
            Assert.Equal(new[] { "DE", "AT" }, back.Countries);
            Assert.Equal((VATRateInfo.EUVATTypes.Reduced1, 7m), (back.VATRateInfos[0].VATType, back.VATRateInfos[0].Percentage));
            Assert.Equal(10000m, back.DeliveryTresholdInfo[0].Amount);
            Assert.Equal("Helgoland", back.VATExceptions[0].City);
        }

        [Fact]
        public void Country_JsonWithoutRequiredFieldIsRefused()
        {
            // Removing the pair together with its trailing comma keeps the JSON well-formed. The
            // exception therefore comes from the missing member, not from a syntax error.
            var json = JsonConvert.SerializeObject(Germany()).Replace("\"CurrencyCode\":\"EUR\",", "");
            Assert.Throws<JsonSerializationException>(() => JsonConvert.DeserializeObject<Country>(json));
        }

        [Fact]
        public void Models_ValidationRules()
        {
            var country = Germany();
            // The final true makes the validator check every property attribute, not only
            // Required.
            Assert.True(Validator.TryValidateObject(country, new ValidationContext(country), null, true));
            country.Iso2Code = "DEU";
            country.CountryName = null;
            var errors = new List<ValidationResult>();
            Assert.False(Validator.TryValidateObject(country, new ValidationContext(country), errors, true));
            // Exactly two errors are expected: the three-letter Iso2Code and the null CountryName.
            Assert.Equal(2, errors.Count);
            var vat = new VATRateInfo(VATRateInfo.EUVATTypes.Normal, DateTime.MinValue, DateTime.MaxValue, 100m);
            // A rate of 100 % is refused even though the dates span the whole DateTime range.
            Assert.False(Validator.TryValidateObject(vat, new ValidationContext(vat), null, true));
        }
    }
}
