/*
 * Describes one VAT rate: its category from EUVATTypes, its validity window and its percentage.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace Ixnovia.Model.Countries
{
	public class VATRateInfo
	{
		public VATRateInfo(
			  EUVATTypes vatType
			, DateTime validFrom
			, DateTime validTo
			, decimal percentage)
		{
			VATType = vatType;
			ValidFrom = validFrom;
			ValidTo = validTo;
			Percentage = percentage;
		}

		/// <summary>
		/// The last four names are aliases, so Basic == Normal is true and parsing "Parking" yields
		/// 5.
		/// </summary>
		public enum EUVATTypes
		{
			UnKnown = 0,
			VeryReduced = 1,
			Reduced1 = 2,
			Reduced2 = 3,
			Normal = 4,
			Intermediate = 5,
			ReducedSecondParking = 6,
			Basic = Normal,
			Reduced = Reduced1,
			ReducedSecond = Reduced2,
			Parking = Intermediate
		}

		public EUVATTypes VATType { get; set; }

		public DateTime ValidFrom { get; set; }

		public DateTime ValidTo { get; set; }

		/// <summary>
		/// The range is checked only when validation runs: 21.0 passes, but 100 and -1 fail.
		/// </summary>
		[Range(0.0, 99.9, ErrorMessage = "Value for {0} must be between {1} and {2}.")]
		public decimal Percentage { get; set; }
	}
}
