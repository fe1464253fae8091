/*
 * Tests the Pixi connector's row readers, PixiHelper and the OpenTrans order export. A reader
 * wraps one XML row element and turns its child elements into typed values. The tests cover
 * numeric, date, flag and text conversion, defaults, and fallbacks between fields. ToDataTable
 * turns a list of readers into a DataTable, and ToXML writes an order document that the last test
 * walks element by element.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using meltenex.Connectors.Pixi;
using meltenex.Connectors.Pixi.Readers;
using meltenex.Connectors.Pixi.XmlInterface;
using Xunit;

namespace CsTests
{
    public class P032_PixiTests
    {
        /// <summary>
        /// GiftMessage is escaped twice, so XML parsing leaves &amp;amp; and the reader must decode
        /// it to &amp; and trim the spaces. Shop_Note holds a dashed separator line, and only the
        /// text after that line is expected back.
        /// </summary>
        private const string HeaderRow = @"<Row><OrderHeaderKey>4711</OrderHeaderKey><OrderNr>1001</OrderNr><custref>42</custref>
            <AddrRef>7</AddrRef><ShipAdrRef>8</ShipAdrRef><PaymentAddressId>17</PaymentAddressId><ShipmentAddressId>18</ShipmentAddressId>
            <Discount>1.5</Discount><ShipCost>4.95</ShipCost><CreateDate>05.03.2024 10:00:00</CreateDate><OHSLOCKED>j</OHSLOCKED>
            <OHMultiForceToPicklist>N</OHMultiForceToPicklist><GiftMessage> Alles Gute &amp;amp; viel Spa&#223; </GiftMessage>
            <Shop_Note>Notiz
-------------------------
Lager: B</Shop_Note></Row>";

        [Fact]
        public void Readers_ReadOrderHeaderRow()
        {
            var header = new PixiOrderHeader(XElement.Parse(HeaderRow));
            // CustKey is read from the element custref, so property and element names need not
            // match.
            Assert.Equal((4711, 1001, 42, 7, 8), (header.OrderHeaderKey, header.OrderNr, header.CustKey, header.AddrRef, header.ShipAdrRef));
            Assert.Equal((1.5, 4.95), (header.Discount, header.ShipCost));
            // CreateDate is day first: 05.03.2024 must become 5 March, not 3 May.
            Assert.Equal(new DateTime(2024, 3, 5, 10, 0, 0), header.CreateDate);
            Assert.True(header.OhSLocked);
            Assert.False(header.OHMultiForceToPicklist);
            Assert.Equal("Alles Gute & viel Spaß", header.GiftMessage);
            Assert.Equal("Lager: B", header.ProgrammableInfo);
            Assert.Equal(0, header.OrderLinesTotal);                       // missing field: default "0"
            // The constructor accepted the row, so this failure only shows when the property is
            // read.
            Assert.Throws<FormatException>(() => header.OrderLinesDiscount); // missing field without default

            // The Specialized reader gets its row through SetRow. It takes AddrRef and ShipAdrRef
            // from PaymentAddressId and ShipmentAddressId, giving 17 and 18 instead of 7 and 8.
            var specialized = new meltenex.Connectors.Pixi.Readers.Specialized.PixiOrderHeader();
            specialized.SetRow(XElement.Parse(HeaderRow));
            Assert.Equal((17, 18), (specialized.AddrRef, specialized.ShipAdrRef));
        }

        /// <summary>
        /// The true spellings include 1, J and Y padded with spaces; N and the empty string give
        /// false.
        /// </summary>
        [Theory]
        [InlineData("1", true)]
        [InlineData(" Y ", true)]
        [InlineData("J", true)]
        [InlineData("N", false)]
        [InlineData("", false)]
        public void Helper_GetBool(string value, bool expected)
        {
            Assert.Equal(expected, PixiHelper.GetBool(value));
        }

        [Fact]
        public void Readers_FallbacksOfCountryAddressAndInvoice()
        {
            // GetSecondCountryName takes the name after the comma; a single name without a comma
            // is returned as it is.
            Assert.Equal("Germany", new PixiCountry(XElement.Parse("<r><cntnames>Deutschland, Germany</cntnames></r>")).GetSecondCountryName);
            Assert.Equal("Schweiz", new PixiCountry(XElement.Parse("<r><cntnames>Schweiz</cntnames><cntcode>CH  </cntcode></r>")).GetSecondCountryName);
            // An empty anrede falls back to the title element.
            Assert.Equal("Herr", new PixiAddress(XElement.Parse("<r><anrede></anrede><title>Herr</title></r>")).Salutation);

            // A Summary of zero lets Total fall back to total, and an empty scanoutdate gives
            // null. The last assertion shows that a nonzero Summary of 20 wins over total.
            var invoice = new PixiInvoice(XElement.Parse("<r><Summary>0</Summary><total>12.5</total><scanoutdate></scanoutdate><VATinShipCost>N</VATinShipCost></r>"));
            Assert.Equal(12.5, invoice.Total);
            Assert.Null(invoice.ScanOutDate);
            Assert.False(invoice.VATinShipCost);
            Assert.Equal(20.0, new PixiInvoice(XElement.Parse("<r><Summary>20</Summary><total>12.5</total></r>")).Total);
        }

        [Fact]
        public void Helper_ReadersToDataTable()
        {
            var rows = new List<PixiShop> { new PixiShop(XElement.Parse("<r><ShopID>S1</ShopID><ShopName>Hauptshop</ShopName></r>")) };
            var table = rows.ToDataTable();
            Assert.Equal("Hauptshop", table.Rows[0]["ShopName"]);
            Assert.Equal("S1", table.Rows[0]["ShopID"]);
        }

        /// <summary>
        /// Only id and last name vary, so the buyer, invoice and delivery parties can be told apart
        /// in the XML.
        /// </summary>
        private static OpenTransParty Party(string id, string name) => new OpenTransParty
        {
            Id = id, Salutation = "Herr", Company = "", FirstName = "Max", LastName = name, Street = "Hauptstr. 1", ZIP = "10115",
            City = "Berlin", Country = "DE", AddressRemarks = "", VATID = "", Phone = "", Fax = "", Email = "max@example.org"
        };

        [Fact]
        public void OpenTrans_ToXML()
        {
            var order = new OpenTrans
            {
                OrderID = "A-1", OrderDate = new DateTime(2024, 3, 5), Database = "DB", ShopID = "S1", ShopNote = "Notiz", CustomerLock = true,
                Buyer = Party("42", "Muster"), Invoice = Party("", "Muster"), Shipment = Party("", "Paket"), Currency = "", PaymentType = "Invoice",
                TransportRemarks = "", GiftMessage = "Gruß", VoucherCode = "", DiscountAmount = 1.5, ShippingAmount = 4.95, ShippingVendor = "DHL Paket",
                Items = new List<OpenTransItem> { new OpenTransItem { LineItemId = "1", ItemId = "ART-1", FullPrice = 10.5, Price = 9.5, DiscountValue = 1, Quantity = 2 } }
            };
            // PaymentOptions entries go under PAYMENT/INVOICE, with the key due_days written as
            // DUE_DAYS.
            order.PaymentOptions.Add("due_days", "14");

            var xml = XDocument.Parse(order.ToXML());
            var info = xml.Root.Element("ORDER_HEADER").Element("ORDER_INFO");
            Assert.Equal("A-1", info.Element("ORDER_ID").Value);
            Assert.Equal("Y", info.Element("ORDER_SHIPLOCK").Value);
            // Currency is empty, so EUR is expected as the fallback.
            Assert.Equal("EUR", info.Element("PRICE_CURRENCY").Value);
            Assert.Equal("14", info.Element("PAYMENT").Element("INVOICE").Element("DUE_DAYS").Value);
            Assert.Equal("Gruß", info.Element("GIFT_MESSAGE").Value);
            // An empty VoucherCode omits the element entirely.
            Assert.Null(info.Element("VOUCHER_CODE"));
            // Discount, shipping amount and vendor go out as REMARK elements in that order. DHL
            // Paket is shortened to DHL, while DP passes through unchanged.
            Assert.Equal(new[] { "1.5", "4.95", "DHL" }, info.Elements("REMARK").Select(r => r.Value));
            var parties = info.Element("ORDER_PARTIES");
            Assert.Equal("42", parties.Element("BUYER_PARTY").Element("PARTY").Element("PARTY_ID").Value);
            // An empty party Id omits PARTY_ID.
            Assert.Null(parties.Element("INVOICE_PARTY").Element("PARTY").Element("PARTY_ID"));
            Assert.Equal("Paket", parties.Descendants("DELIVERY_PARTY").Single().Descendants("NAME3").Single().Value);
            var item = xml.Root.Element("ORDER_ITEM_LIST").Element("ORDER_ITEM");
            Assert.Equal(("ART-1", "2", "10.5"), (item.Descendants("SUPPLIER_AID").Single().Value, item.Element("QUANTITY").Value, item.Descendants("FULL_PRICE").Single().Value));
            // TOTAL_ITEM_NUM counts item lines: one line here, even though its quantity is 2.
            Assert.Equal("1", xml.Root.Element("ORDER_SUMMARY").Element("TOTAL_ITEM_NUM").Value);
            order.ShippingVendor = "DP";
            Assert.Equal("DP", XDocument.Parse(order.ToXML()).Descendants("REMARK").Last().Value);
        }
    }
}
