/*
 * Ties a threshold amount in a named currency to a validity window; the constructor stores each
 * argument as given, so a zero or negative amount is kept.
 */
using System;

namespace Ixnovia.Model.Countries
{
	public class DeliveryThresholdInfo
	{
		public DeliveryThresholdInfo(
			 DateTime validFrom
			, DateTime validTo
			, decimal amount
			, string currency
		)
		{
			ValidFrom = validFrom;
			ValidTo = validTo;
			Amount = amount;
			Currency = currency;
		}

		public DateTime ValidFrom { get; set; }
		public DateTime ValidTo { get; set; }
		public decimal Amount { get; set; }
		public string Currency { get; set; }


	}
}
