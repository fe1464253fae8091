/*
 * Exposes one invoice line's fields, parsing prices with en-US rules and counts with int.Parse on
 * every read.
 */
using System;
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
	public class PixiInvoiceline : PixiReader
	{
		public String ItemName { get { return PixiHelper.GetFieldValue(_e, "ItemText"); } }

		public String ItemNrInt { get { return PixiHelper.GetFieldValue(_e, "ItemNrInt"); } }

		public String ItemVAT { get { return PixiHelper.GetFieldValue(_e, "ItemVAT"); } }

		public Double Price { get { return double.Parse(PixiHelper.GetFieldValue(_e, "ItemPrice"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }

		public Double PriceNoVAT { get { return double.Parse(PixiHelper.GetFieldValue(_e, "ItemPriceNoVAT"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }

		/// <summary>
		/// Required: a missing ItemQty or InvoiceRef leaves int.Parse an empty string and throws
		/// FormatException. The same happens with missing ItemPrice and ItemPriceNoVAT for
		/// double.Parse.
		/// </summary>
		public int Quantity { get { return int.Parse(PixiHelper.GetFieldValue(_e, "ItemQty")); } }

		public int InvoiceKey { get { return int.Parse(PixiHelper.GetFieldValue(_e, "InvoiceRef")); } }

		/// <summary>
		/// Only this key has a fallback: a missing OrderLineKey element gives 0, but an empty one
		/// still throws.
		/// </summary>
		public int OrderlineKey { get { return int.Parse(PixiHelper.GetFieldValue(_e, "OrderLineKey", "0")); } }

		public PixiInvoiceline()
        {
		}
		
		public PixiInvoiceline(XElement e)
        {
			SetRow(e);
        }
    }
}
