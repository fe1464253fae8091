/*
 * Holds one country's identification codes, VAT code, currency and EU membership flag for a
 * validity window. The constructor copies each argument into a settable property unchanged and
 * checks nothing. The DataAnnotations attributes take effect only when a validator runs. The
 * JsonProperty attributes make Json.NET deserialization fail when CountryName or CurrencyCode is
 * absent or null.
 */
using Newtonsoft.Json;
using System;
using System.ComponentModel.DataAnnotations;

namespace Ixnovia.Model.Countries
{ 
	public class Country
	{
		/// <summary>
		/// IsArea is not a parameter, so it stays false unless a caller sets it after construction.
		/// </summary>
		public Country
		(
				DateTime validFrom
			  , DateTime validTo
			  , string countryName
			  , string iso2Code
			  , string iso3Code
			  , string iOCCode
			  , string carCountryCode
			  , string vATIDCode
			  , string currencyCode
			  , bool isEUCountry
		)
		{
			ValidFrom = validFrom;
			ValidTo = validTo;
			CountryName = countryName;
			Iso2Code = iso2Code;
			Iso3Code = iso3Code;
			IOCCode = iOCCode;
			CarCountryCode = carCountryCode;
			VATIDCode = vATIDCode;
			CurrencyCode = currencyCode;
			IsEUCountry = isEUCountry;
		}

		/// <summary>
		/// Nothing keeps ValidFrom at or before ValidTo, so an inverted window is stored as given.
		/// </summary>
		public DateTime ValidFrom { get; set; }
		public DateTime ValidTo { get; set; }

		/// <summary>
		/// A missing or null name makes validation fail with this message, and Json.NET
		/// deserialization throws because of the attribute below.
		/// </summary>
		[Required(ErrorMessage = "CountryName is required.")]
		[JsonProperty(Required = Required.Always)]
		public string CountryName { get; set; }

		// https://www.geonames.org/countries/
		// https://www.nationsonline.org/oneworld/country_code_list.htm
		[MaxLength(2, ErrorMessage = "Length of Iso2Code mustn't exceed 2 characters. ")]
		public string Iso2Code { get; set; }

		// https://www.geonames.org/countries/
		// https://www.nationsonline.org/oneworld/country_code_list.htm
		[MaxLength(3, ErrorMessage = "Length of Iso3Code mustn't exceed 3 characters. ")]
		public string Iso3Code { get; set; }

		// https://oeis.org/wiki/List_of_IOC_country_codes
		public string IOCCode { get; set; }

		// https://www.car.com/learn/country-codes/
		public string CarCountryCode { get; set; }

		// https://en.wikipedia.org/wiki/European_Union_value-added_tax#VAT_identification_number
		public string VATIDCode { get; set; }

		// https://www.nationsonline.org/oneworld/currencies.htm
		[Required(ErrorMessage = "CurrencyCode is required.")]
		[JsonProperty(Required = Required.Always)]
		public string CurrencyCode { get; set; }

		// true if it is Currently EU (in at time for the creation)
		public bool IsEUCountry { get; set; }

		// Do not set the initial value
		// used for world sale
		public bool IsArea { get; set; }
	}
}
