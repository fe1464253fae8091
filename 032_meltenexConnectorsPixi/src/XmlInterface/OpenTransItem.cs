/*
 * Describes one order line and renders it as an ORDER_ITEM element for OpenTrans.ToXML. GetElement
 * creates the nodes with the caller's document and returns the item unattached, so the caller must
 * append it. Prices are written as given; nothing is derived or cross-checked between FullPrice,
 * the two discounts and Price.
 */
using System;
using System.Xml;

namespace meltenex.Connectors.Pixi.XmlInterface
{
	public class OpenTransItem
	{
		public String LineItemId { get; set; }
		public String ItemId { get; set; }
		public double FullPrice { get; set; }
		public double DiscountPercent { get; set; }
		public double DiscountValue { get; set; }
		public double Price { get; set; }
		public int Quantity { get; set; }

		public System.Xml.XmlElement GetElement(System.Xml.XmlDocument doc)
		{
			System.Xml.XmlElement item = doc.CreateElement("ORDER_ITEM");

			System.Xml.XmlElement LineNumber = doc.CreateElement("LINE_ITEM_ID");
			LineNumber.AppendChild(doc.CreateTextNode(LineItemId));
			item.AppendChild(LineNumber);

			System.Xml.XmlElement Article = doc.CreateElement("ARTICLE_ID");
			item.AppendChild(Article);

			System.Xml.XmlElement Aid = doc.CreateElement("SUPPLIER_AID");
			Aid.AppendChild(doc.CreateTextNode(ItemId));
			Article.AppendChild(Aid);

			System.Xml.XmlElement Qty = doc.CreateElement("QUANTITY");
			// Quantity is formatted with the current culture, unlike the prices below.
			Qty.AppendChild(doc.CreateTextNode(Quantity.ToString()));
			item.AppendChild(Qty);

			System.Xml.XmlElement ArticlePrice = doc.CreateElement("ARTICLE_PRICE");
			// All four price values sit in this one ARTICLE_PRICE element, whose type attribute is
			// fixed to udp_gross_customer.
			ArticlePrice.SetAttribute("type", "udp_gross_customer");
			item.AppendChild(ArticlePrice);

			System.Xml.XmlElement FullPriceNode = doc.CreateElement("FULL_PRICE");
			// en-US formatting keeps a dot as the decimal mark whatever the thread culture, so
			// 19.99 is written "19.99" where a German culture would give "19,99".
			FullPriceNode.AppendChild(doc.CreateTextNode(FullPrice.ToString(System.Globalization.CultureInfo.GetCultureInfo("en-US"))));
			ArticlePrice.AppendChild(FullPriceNode);

			System.Xml.XmlElement DiscountValueNode = doc.CreateElement("DISCOUNT_VALUE");
			DiscountValueNode.AppendChild(doc.CreateTextNode(DiscountValue.ToString(System.Globalization.CultureInfo.GetCultureInfo("en-US"))));
			ArticlePrice.AppendChild(DiscountValueNode);

			System.Xml.XmlElement DiscountPercNode = doc.CreateElement("DISCOUNT_PERC");
			DiscountPercNode.AppendChild(doc.CreateTextNode(DiscountPercent.ToString(System.Globalization.CultureInfo.GetCultureInfo("en-US"))));
			ArticlePrice.AppendChild(DiscountPercNode);

			System.Xml.XmlElement PriceAmount = doc.CreateElement("PRICE_AMOUNT");
			PriceAmount.AppendChild(doc.CreateTextNode(Price.ToString(System.Globalization.CultureInfo.GetCultureInfo("en-US"))));
			ArticlePrice.AppendChild(PriceAmount);

			return item;
		}
	}
}
