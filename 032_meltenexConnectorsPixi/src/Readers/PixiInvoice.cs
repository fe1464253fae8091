/*
 * Wraps one invoice record, held as the child elements of the XElement given to the constructor,
 * and converts each field when it is read. Numbers are parsed with en-US rules and dates with the
 * current culture. Required keys throw when missing, amounts default to 0, and the optional dates
 * return null instead of throwing. Each getter searches the elements again, so repeated reads
 * parse again.
 */
using System;
using System.Xml.Linq;

namespace meltenex.Connectors.Pixi.Readers
{
	public class PixiInvoice : PixiReader
    {
		/// <summary>
		/// The lookup default here is "", so a missing addrref makes int.Parse throw
		/// FormatException. The same holds for custref, invoicekey and ShipAdrRef.
		/// </summary>
		public int AddrRef { get { return int.Parse(PixiHelper.GetFieldValue(_e, "addrref")); } }
		public int CustKey { get { return int.Parse(PixiHelper.GetFieldValue(_e, "custref")); } } // = int
		public DateTime InvoiceDate { get { return DateTime.Parse(PixiHelper.GetFieldValue(_e, "invdate")); } }
		/// <summary>
		/// A missing element yields "", and DateTime.Parse throws FormatException, which is mapped
		/// to null. A null value throws ArgumentNullException, which the ArgumentException clause
		/// catches. PaymentDate and ShipDate follow the same pattern.
		/// </summary>
		public DateTime? ScanOutDate { get { try { return DateTime.Parse(PixiHelper.GetFieldValue(_e, "scanoutdate")); } catch (FormatException) { return null; } catch (ArgumentException) { return null; } } }
		/// <summary>
		/// A missing element defaults to "Y" and gives true. The comparison is exact and
		/// case-sensitive, so "y" or "1" gives false.
		/// </summary>
		public bool VATinShipCost { get { if (PixiHelper.GetFieldValue(_e, "VATinShipCost", "Y") == "Y") return true; return false; } }
		public int InvoiceKey { get { return int.Parse(PixiHelper.GetFieldValue(_e, "invoicekey")); } } // = int
		public string InvoiceNr { get { return PixiHelper.GetFieldValue(_e, "invoicenr"); } }
		public int ShipAddrRef { get { return int.Parse(PixiHelper.GetFieldValue(_e, "ShipAdrRef")); } } //int
		/// <summary>
		/// Uses Summary when it parses to a nonzero value, otherwise total. For example, Summary
		/// missing (default "0") and total "59.90" gives 59.9. When Summary is nonzero it is looked
		/// up and parsed a second time.
		/// </summary>
		public Double Total { get { if (double.Parse(PixiHelper.GetFieldValue(_e, "Summary","0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")) != 0) return double.Parse(PixiHelper.GetFieldValue(_e, "Summary"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); return double.Parse(PixiHelper.GetFieldValue(_e, "total"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		/// <summary>
		/// en-US parsing expects a dot as the decimal mark and accepts commas as group separators,
		/// so "1,234.50" gives 1234.5. Each of these amounts is 0 when its element is missing.
		/// </summary>
		public Double VoucherSum_OrderCurr { get { return double.Parse(PixiHelper.GetFieldValue(_e, "VoucherSum_OrderCurr", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double VATHigh { get { return double.Parse(PixiHelper.GetFieldValue(_e, "vathigh","0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double VATLow { get { return double.Parse(PixiHelper.GetFieldValue(_e, "vatlow", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double VATHighPerc { get { return double.Parse(PixiHelper.GetFieldValue(_e, "vathighperc", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double VATLowPerc { get { return double.Parse(PixiHelper.GetFieldValue(_e, "vatlowperc", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double VATBaseHigh { get { return double.Parse(PixiHelper.GetFieldValue(_e, "vatbasehigh", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double VATBaseLow { get { return double.Parse(PixiHelper.GetFieldValue(_e, "vatbaselow", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double VATSum { get { return double.Parse(PixiHelper.GetFieldValue(_e, "vatsum", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double TotalNoVAT { get { return double.Parse(PixiHelper.GetFieldValue(_e, "totalnovat", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double ShipCost { get { return double.Parse(PixiHelper.GetFieldValue(_e, "shipcost", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public Double ReturnShipCost { get { return double.Parse(PixiHelper.GetFieldValue(_e, "returncostsamount", "0"), System.Globalization.CultureInfo.GetCultureInfo("en-US")); } }
		public string TrackingID { get { return PixiHelper.GetFieldValue(_e, "shipmenttrackingid"); } }
		public string ShopID { get { return PixiHelper.GetFieldValue(_e, "shopid"); } }
		public string OrderCurrency { get { return PixiHelper.GetFieldValue(_e, "ordercurrency"); } }
		public string CcpPayID { get { return PixiHelper.GetFieldValue(_e, "ccppayid"); } }
		public string PaymentCode { get { return PixiHelper.GetFieldValue(_e, "paymentcode"); } }
		public string PaymentText { get { return PixiHelper.GetFieldValue(_e, "paymenttext"); } }
		public string OrderNr { get { return PixiHelper.GetFieldValue(_e, "ordernr"); } }
		public string OrderNrExternal { get { return PixiHelper.GetFieldValue(_e, "ordernrexternal"); } }
		public string LocationID { get { return PixiHelper.GetFieldValue(_e, "invlocationid"); } } 
		public DateTime? PaymentDate {  get  {  try { return DateTime.Parse(PixiHelper.GetFieldValue(_e, "paymentdate")); } catch (FormatException) { return null; } catch (ArgumentException) { return null; } } }
		public DateTime? ShipDate {  get  {  try { return DateTime.Parse(PixiHelper.GetFieldValue(_e, "shipdate")); } catch (FormatException) { return null; } catch (ArgumentException) { return null; } } }

        public PixiInvoice()
        {
		}
		
		public PixiInvoice(XElement e)
        {
			// Keeps only the direct child elements, so the getters search these and never the
			// element's own name or attributes.
			this._e = e.Elements();
        }
    }
}
