/*
 * Marks a post code and city, over a validity window, as a VAT exception; values are stored
 * without any format check.
 */
using System;

namespace Ixnovia.Model.Countries
{
	public class VATExceptionInfo
	{
		public VATExceptionInfo
		(
			  DateTime validFrom
			, DateTime validTo
			, string postCode
			, string city
		)
		{
			ValidFrom = validFrom;
			ValidTo = validTo;
			PostCode = postCode;
			City = city;
		}

		public DateTime ValidFrom { get; set; }
		public DateTime ValidTo { get; set; }

		public string PostCode { get; set; }
		public string City { get; set; }

	}
}
