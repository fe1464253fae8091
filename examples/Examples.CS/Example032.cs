/*
 * Loads an order XML with Header, InvoiceAddress, ShippingAddress and repeated Line elements and
 * wraps each in its reader type. It prints a short summary of the order. It then maps the order
 * onto a trade-order object, whose XML is printed after being reparsed. Both buyer and invoice
 * parties come from the invoice address, and the shipment party comes from the shipping address.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using meltenex.Connectors.Pixi.Readers;
using meltenex.Connectors.Pixi.XmlInterface;

namespace Examples
{
    /// <summary>032: reads a pixi order (rows Header, InvoiceAddress, ShippingAddress, Line in one XML file)
    /// through the readers and writes it as openTRANS order XML.</summary>
    public static class Example032
    {
        public static int Run(string[] args)
        {
            if (args.Length == 0)
            {
                Console.Error.WriteLine("Aufruf: 032 <Bestellung.xml>");
                return 2;
            }
            var root = XElement.Load(args[0]);
            // Each reader receives its element from the root; Elements("Line") keeps document
            // order, which fixes the item numbering below.
            var order = new PixiOrder
            {
                Header = new PixiOrderHeader(root.Element("Header")),
                InvoiceAddress = new PixiAddress(root.Element("InvoiceAddress")),
                ShippingAddress = new PixiAddress(root.Element("ShippingAddress")),
                Orderlines = root.Elements("Line").Select(e => new PixiOrderline(e)).ToArray()
            };
            Console.WriteLine($"Bestellung {order.Header.OrderNr} ({order.Header.OrderNrExternal}) vom {order.Header.CreateDate:d}, {order.Orderlines.Length} Positionen, gesperrt: {order.Header.OhSLocked}");
            // The external order number is used as the order ID, and several text fields are set
            // to empty strings.
            var openTrans = new OpenTrans
            {
                OrderID = order.Header.OrderNrExternal, OrderDate = order.Header.CreateDate, Database = "", ShopID = order.InvoiceAddress.ShopID,
                ShopNote = order.Header.ShopNote, CustomerLock = order.Header.OhSLocked, Buyer = Party(order.InvoiceAddress), Invoice = Party(order.InvoiceAddress),
                Shipment = Party(order.ShippingAddress), Currency = "", PaymentType = order.InvoiceAddress.PaymentType, TransportRemarks = "",
                GiftMessage = order.Header.GiftMessage, VoucherCode = "", DiscountAmount = order.Header.Discount, ShippingAmount = order.Header.ShipCost,
                ShippingVendor = order.Header.ShipVendorCode,
                Items = order.Orderlines.Select((l, i) => new OpenTransItem { LineItemId = (i + 1).ToString(), ItemId = l.ItemKey.ToString(), FullPrice = l.Price, Price = l.Price, Quantity = l.Quantity }).ToList()
            };
            // XDocument.Parse reformats the generated XML for display and throws if it is not
            // well-formed.
            Console.WriteLine(XDocument.Parse(openTrans.ToXML()));
            return 0;
        }

        /// <summary>
        /// Joins street and house number with one space, so "Hauptstraße" and "5" become
        /// "Hauptstraße 5"; ChargeVAT is true only when VatID equals the empty string.
        /// </summary>
        private static OpenTransParty Party(PixiAddress a) => new OpenTransParty
        {
            Id = a.CustomerNrExternal, Salutation = a.Salutation, Company = a.Company, FirstName = a.FirstName, LastName = a.LastName,
            Street = a.Street + " " + a.HouseNr, ZIP = a.ZIP, City = a.City, Country = a.CountryCodeISO3, AddressRemarks = "", VATID = a.VatID,
            ChargeVAT = a.VatID == "", Phone = a.Phone, Fax = a.Fax.ToString(), Email = a.EMail
        };
    }
}
