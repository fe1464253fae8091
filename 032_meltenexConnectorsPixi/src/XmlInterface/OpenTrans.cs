/*
 * Holds one shop order and serializes it into an openTRANS-style ORDER document built with
 * XmlDocument. ToXML fills ORDER_HEADER first. Its ORDER_INFO collects ids, the party blocks,
 * currency, payment and remarks. ToXML then appends ORDER_ITEM_LIST and ORDER_SUMMARY directly
 * under the root. Party and item elements come from OpenTransParty.GetElement and
 * OpenTransItem.GetElement using the same document, because XmlDocument nodes can only be appended
 * within the document that created them. Buyer, Invoice, Shipment, PaymentType, ShippingVendor and
 * Items must all be non-null before ToXML is called.
 */
using System;
using System.Collections.Generic;

namespace meltenex.Connectors.Pixi.XmlInterface
{
	public class 
		OpenTrans
	{
		//ORDER_HEADER > CONTROL_INFO
		// — GENERATOR_INFO
		// — GENERATION_DATE [mandatory] time order was generated, timestamp with timezone info or offset
		//ORDER_INFO
		// — ORDER_ID [n]
		// — ORDER_DATE
		// — ORDER_PARTIES

		// — PRICE_CURRENCY
		//PAYMENT
		// — TRANSPORT_REMARKS [n]
		// — GIFT_MESSAGE [n]
		// — VOUCHER_CODE
		// — REMARK[n] with type="discount"
		// — REMARK[n] with type="shipping"

		// — REMARK[n] with type="shippingvendor”
		//ORDER_ITEM_LIST[1] with 1 mandatory
		//ORDER_SUMMARY
		// — TOTAL_ITEM_NUM [n]
		//See also http://www.opentrans.org/opentrans-1.0-order-example.xml

		public string OrderID{ get; set; }
		public DateTime OrderDate { get; set; }
		public string Database { get; set; }
		public string ShopID { get; set; }
		public string ShopNote { get; set; }
		/// <summary>
		/// Written as ORDER_SHIPLOCK, with Y for true and N for false.
		/// </summary>
		public bool CustomerLock { get; set; }
		public OpenTransParty Buyer { get; set; }
		public OpenTransParty Invoice { get; set; }
		public OpenTransParty Shipment { get; set; }
		public string Currency { get; set; }
		public string PaymentType { get; set; }
		public string TransportRemarks { get; set; }
		public string GiftMessage { get; set; }
		public string VoucherCode { get; set; }
		public double DiscountAmount { get; set; }
		public double ShippingAmount { get; set; }
		public string ShippingVendor { get; set; }
		public List<OpenTransItem> Items { get; set; }
		/// <summary>
		/// Starts empty. In ToXML each key becomes an upper-cased child element of the payment-type
		/// element, with its value as the element text.
		/// </summary>
		public SortedList<String, String> PaymentOptions = new SortedList<string, string>();

		/// <summary>
		/// Each call builds a fresh document, stamps a new GENERATION_DATE and returns the whole
		/// document, declaration included, as a string via OuterXml.
		/// </summary>
		public string ToXML()
		{
			//See also http://www.opentrans.org/opentrans-1.0-order-example.xml
			System.Xml.XmlDocument doc = new System.Xml.XmlDocument();

			System.Xml.XmlDeclaration docDec =
				doc.CreateXmlDeclaration("1.0", "UTF-8", null);
			doc.AppendChild(docDec);

			System.Xml.XmlElement root = doc.CreateElement("ORDER");
			root.SetAttribute("version", "1.0");
			root.SetAttribute("type", "standard");
			doc.AppendChild(root);

			System.Xml.XmlElement OrderHeader = doc.CreateElement("ORDER_HEADER");
			root.AppendChild(OrderHeader);

			System.Xml.XmlElement ControlInfo = doc.CreateElement("CONTROL_INFO");
			OrderHeader.AppendChild(ControlInfo);

			System.Xml.XmlElement GeneratorInfo = doc.CreateElement("GENERATOR_INFO");
			GeneratorInfo.AppendChild(doc.CreateTextNode(".NET pixi Connector"));
			ControlInfo.AppendChild(GeneratorInfo);

			System.Xml.XmlElement GenerationDate = doc.CreateElement("GENERATION_DATE");
			// The text follows the current culture's general date format, so the output varies
			// with the machine's culture settings. ORDER_DATE below is written the same way.
			GenerationDate.AppendChild(doc.CreateTextNode(DateTime.Now.ToString()));
			ControlInfo.AppendChild(GenerationDate);

			System.Xml.XmlElement OrderInfo = doc.CreateElement("ORDER_INFO");
			OrderHeader.AppendChild(OrderInfo);

			System.Xml.XmlElement OrderIDNode = doc.CreateElement("ORDER_ID");
			OrderIDNode.AppendChild(doc.CreateTextNode(this.OrderID));
			OrderInfo.AppendChild(OrderIDNode);

			System.Xml.XmlElement OrderDateNode = doc.CreateElement("ORDER_DATE");
			OrderDateNode.AppendChild(doc.CreateTextNode(this.OrderDate.ToString()));
			OrderInfo.AppendChild(OrderDateNode);

			System.Xml.XmlElement DatabaseNode = doc.CreateElement("DATABASE");
			DatabaseNode.AppendChild(doc.CreateTextNode(this.Database));
			OrderInfo.AppendChild(DatabaseNode);

			System.Xml.XmlElement ShopIDNode = doc.CreateElement("SHOPID");
			ShopIDNode.AppendChild(doc.CreateTextNode(this.ShopID));
			OrderInfo.AppendChild(ShopIDNode);

			System.Xml.XmlElement ShopNoteNode = doc.CreateElement("SHOP_NOTE");
			// CDATA keeps characters such as < and & literal in the output instead of turning them
			// into entities. GIFT_MESSAGE and the party name fields get the same treatment.
			ShopNoteNode.AppendChild(doc.CreateCDataSection(this.ShopNote));
			OrderInfo.AppendChild(ShopNoteNode);

			System.Xml.XmlElement CustomerLockNode = doc.CreateElement("ORDER_SHIPLOCK");
			CustomerLockNode.AppendChild(doc.CreateTextNode(this.CustomerLock?"Y":"N"));
			OrderInfo.AppendChild(CustomerLockNode);

			System.Xml.XmlElement Parties = doc.CreateElement("ORDER_PARTIES");
			// ORDER_PARTIES sits inside ORDER_INFO and receives the buyer, supplier, invoice and
			// shipment parties in that order.
			OrderInfo .AppendChild(Parties);

			System.Xml.XmlElement Buyer = doc.CreateElement("BUYER_PARTY");
			Parties.AppendChild(Buyer);
			Buyer.AppendChild(this.Buyer.GetElement(doc));

			// The supplier party does not come from the order's data. Its PARTY_ID carries the
			// same fixed text written to GENERATOR_INFO.
			System.Xml.XmlElement Supplier = doc.CreateElement("SUPPLIER_PARTY");
			Parties.AppendChild(Supplier);

			System.Xml.XmlElement SupplierParty = doc.CreateElement("PARTY");
			Supplier.AppendChild(SupplierParty);

			System.Xml.XmlElement SupplierPartyID = doc.CreateElement("PARTY_ID");
			SupplierPartyID.SetAttribute("type", "buyer_specific");
			SupplierPartyID.AppendChild(doc.CreateTextNode(".NET pixi Connector"));
			SupplierParty.AppendChild(SupplierPartyID);

			System.Xml.XmlElement Invoice = doc.CreateElement("INVOICE_PARTY");
			Invoice.AppendChild(this.Invoice.GetElement(doc));
			Parties.AppendChild(Invoice);

			System.Xml.XmlElement Shipment = doc.CreateElement("SHIPMENT_PARTIES");
			Parties.AppendChild(Shipment);
			
			System.Xml.XmlElement ShipmentParty = doc.CreateElement("DELIVERY_PARTY");
			ShipmentParty.AppendChild(this.Shipment.GetElement(doc));
			Shipment.AppendChild(ShipmentParty);

			System.Xml.XmlElement CurrencyNode = doc.CreateElement("PRICE_CURRENCY");
			CurrencyNode.AppendChild(doc.CreateTextNode(this.Currency == "" ? "EUR" : this.Currency)); // EUR is save to use even if the order currency is different, because this doesn't have to match with the items currency. (probably due to VAT)
			OrderInfo.AppendChild(CurrencyNode);

			System.Xml.XmlElement Payment = doc.CreateElement("PAYMENT");
			OrderInfo.AppendChild(Payment);

			// CreateElement throws when PaymentType is empty or not a valid XML name. For example,
			// "prepay" becomes <PREPAY>.
			System.Xml.XmlElement PaymentTypeNode = doc.CreateElement(PaymentType.ToUpper()); // Xml has to be uppercase
			Payment.AppendChild(PaymentTypeNode);
			// SortedList enumerates keys in sorted order, so options are written in key order, not
			// insertion order. For example, keys b then a with PaymentType "x" give
			// <X><A>…</A><B>…</B></X>.
			if (PaymentOptions != null)
				foreach (var key in PaymentOptions.Keys)
				{
					System.Xml.XmlElement PaymentOption = doc.CreateElement(key.ToUpper()); // Xml has to be uppercase
					PaymentOption.AppendChild(doc.CreateTextNode(PaymentOptions[key]));
					PaymentTypeNode.AppendChild(PaymentOption);
				}

			// Only an exact empty string suppresses these three optional elements. Any other
			// value, including whitespace, is written.
			if (this.TransportRemarks != "")
			{
				System.Xml.XmlElement TransportRemarks = doc.CreateElement("TRANSPORT_REMARKS");
				TransportRemarks.AppendChild(doc.CreateTextNode(this.TransportRemarks));
				OrderInfo.AppendChild(TransportRemarks);
			}
			if (this.GiftMessage != "")
			{
				System.Xml.XmlElement GiftMessage = doc.CreateElement("GIFT_MESSAGE");
				GiftMessage.AppendChild(doc.CreateCDataSection(this.GiftMessage));
				OrderInfo.AppendChild(GiftMessage);
			}
			if (this.VoucherCode != "")
			{
				System.Xml.XmlElement VoucherCode = doc.CreateElement("VOUCHER_CODE");
				VoucherCode.AppendChild(doc.CreateTextNode(this.VoucherCode));
				OrderInfo.AppendChild(VoucherCode);
			}
			
			// The three REMARK elements are always written. Amounts use en-US formatting, so 5.5
			// becomes "5.5" even under a culture that uses comma decimals.
			System.Xml.XmlElement DiscountRemarksNode = doc.CreateElement("REMARK");
			DiscountRemarksNode.SetAttribute("type", "discount");
			DiscountRemarksNode.AppendChild(doc.CreateTextNode(DiscountAmount.ToString(System.Globalization.CultureInfo.GetCultureInfo("en-US"))));
			OrderInfo.AppendChild(DiscountRemarksNode);

			System.Xml.XmlElement ShippingRemarksNode = doc.CreateElement("REMARK");
			ShippingRemarksNode.SetAttribute("type", "shipping");
			ShippingRemarksNode.AppendChild(doc.CreateTextNode(ShippingAmount.ToString(System.Globalization.CultureInfo.GetCultureInfo("en-US"))));
			OrderInfo.AppendChild(ShippingRemarksNode);

			System.Xml.XmlElement ShippingvendorRemarksNode = doc.CreateElement("REMARK");
			ShippingvendorRemarksNode.SetAttribute("type", "shippingvendor");
			// Keeps at most the first three characters, and Math.Min lets shorter names through:
			// "ABCDEF" gives "ABC" and "AB" gives "AB".
			ShippingvendorRemarksNode.AppendChild(doc.CreateTextNode(ShippingVendor.Substring(0, Math.Min(3, ShippingVendor.Length))));
			OrderInfo.AppendChild(ShippingvendorRemarksNode);

			System.Xml.XmlElement OrderItems = doc.CreateElement("ORDER_ITEM_LIST");
			// Unlike the header blocks, the item list and the summary are direct children of the
			// root ORDER element.
			root.AppendChild(OrderItems);

			foreach(OpenTransItem Item in Items)
			{
				OrderItems.AppendChild(Item.GetElement(doc));
			}

			System.Xml.XmlElement OrderSummary = doc.CreateElement("ORDER_SUMMARY");
			root.AppendChild(OrderSummary);

			System.Xml.XmlElement ItemCount = doc.CreateElement("TOTAL_ITEM_NUM");
			// Counts order lines, not units: two items with quantities 3 and 1 give 2.
			ItemCount.AppendChild(doc.CreateTextNode(Items.Count.ToString()));
			OrderSummary.AppendChild(ItemCount);

			return doc.OuterXml;
		}

	}
}
