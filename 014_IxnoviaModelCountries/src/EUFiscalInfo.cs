using System;
using System.Collections.Generic;

namespace Ixnovia.Model.Countries
{
	// https://taxation-customs.ec.europa.eu/taxation/vat_rates_MOSS_scheme_en

	public class EUFiscalInfo
	{
		/// <summary>
		/// Groups EU fiscal data for one validity window: country strings, VAT rates, delivery
		/// thresholds and optional VAT exceptions. The constructor stores the caller's list
		/// references rather than copies, so later changes to those lists show through this object.
		/// </summary>
		public EUFiscalInfo
		(
			  DateTime validFrom
			, DateTime validTo
			, List<string> countries
			, List<VATRateInfo> vATRateInfos
			, List<DeliveryThresholdInfo> deliveryTresholdInfo
			, List<VATExceptionInfo> vATExceptions = null
		)
		{
			ValidFrom = validFrom;
			ValidTo = validTo;
			this.Countries = countries;
			VATRateInfos = vATRateInfos;
			DeliveryTresholdInfo = deliveryTresholdInfo;
			VATExceptions = vATExceptions;
		}

		public DateTime ValidFrom { get; set; }
		public DateTime ValidTo { get; set; }

		public List<string> Countries { get; set; }
		public List<VATRateInfo> VATRateInfos { get; set; }
		public List<DeliveryThresholdInfo> DeliveryTresholdInfo { get; set; }
		public List<VATExceptionInfo> VATExceptions { get; set; }
	}
}
