// Stand-in for the pixi* SOAP API (shop system) as 032's PixiClient calls it for 033 and 008. It is not pixi*:
// HTTP Basic sign-in with the user of Data/Pixi/Pixi.xml (401 with WWW-Authenticate otherwise); GET /pixi/?wsdl
// answers a WSDL built from the operations below (targetNamespace from the data file, last attribute of its
// root tag); a SOAP POST to /pixi/ answers <row> elements from the shops, countries, locations, addresses,
// customers, invoices and invoice lines of the data file, filtered by the call's parameters. pixiGetInvoice pages
// by InvoiceKeyFrom (exclusive) and RowCount over InvoiceDateFrom (inclusive) to InvoiceDateTo (exclusive),
// yyyyMMdd; DatevFlag is accepted and not evaluated. Line gross prices, VAT bases, VAT and totals are computed
// from the lines. Other paths answer 404, unknown operations and bad parameters a SOAP fault (500).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml.Linq;

namespace WebStandIn
{
    public class PixiHandler : IApiHandler
    {
        private static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        private static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        /// <summary>The operations and their parameters (as the WSDL names them).</summary>
        private static readonly Dictionary<string, string[]> Operations = new Dictionary<string, string[]>
        {
            ["pixiGetShops"] = new string[0],
            ["pixiGetCountries"] = new string[0],
            ["pixiGetLocations"] = new string[0],
            ["pixiGetInvoice"] = new[] { "InvoiceNr", "PixiShopID", "InvoiceDateFrom", "InvoiceDateTo", "RowCount", "DatevFlag", "InvoiceKeyFrom" },
            ["pixiReadInvoices"] = new[] { "_InvoiceKeyFrom", "_RowCount" },
            ["pixiGetAddress"] = new[] { "AdrRef" },
            ["pixiGetCustomerInfo"] = new[] { "CustomerKey" },
            ["pixiGetInvoiceLines"] = new[] { "InvoiceNr", "IncludeSpecialInvLines" },
        };

        private readonly XElement _data = XElement.Load(Path.Combine(WebServer.DataFolder, "Pixi", "Pixi.xml"));

        public string Prefix => "/pixi/";

        public void Handle(HttpListenerContext context, string path)
        {
            string ns = (string)_data.Attribute("namespace");
            string auth = context.Request.Headers["Authorization"] ?? "";
            string expected = "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(_data.Attribute("user").Value + ":" + _data.Attribute("password").Value));
            if (auth != expected)
            {
                context.Response.AddHeader("WWW-Authenticate", "Basic realm=\"pixi\"");
                WebServer.Respond(context, 401, "text/plain", "Anmeldung fehlgeschlagen");
            }
            else if (path.Trim('/') != "")
                WebServer.Respond(context, 404, "text/plain", "Unbekannter Pfad: " + path);
            else if (context.Request.HttpMethod == "GET" && context.Request.Url.Query.TrimStart('?').Equals("wsdl", StringComparison.OrdinalIgnoreCase))
                WebServer.Respond(context, 200, "text/xml", Wsdl(ns, context.Request.Url.GetLeftPart(UriPartial.Path)));
            else if (context.Request.HttpMethod == "POST")
                Call(context, ns);
            else
                WebServer.Respond(context, 405, "text/plain", "GET ?wsdl oder SOAP-POST erwartet");
        }

        private static string Wsdl(string ns, string location)
        {
            var sb = new StringBuilder();
            sb.AppendLine("<?xml version=\"1.0\" encoding=\"UTF-8\"?>");
            sb.AppendLine($"<definitions xmlns=\"http://schemas.xmlsoap.org/wsdl/\" xmlns:soap=\"http://schemas.xmlsoap.org/wsdl/soap/\" xmlns:xsd=\"http://www.w3.org/2001/XMLSchema\" xmlns:tns=\"{ns}\" targetNamespace=\"{ns}\">");
            foreach (var op in Operations)
            {
                sb.AppendLine($"  <message name=\"{op.Key}Request\">" + string.Concat(op.Value.Select(p => $"<part name=\"{p}\" type=\"xsd:string\"/>")) + "</message>");
                sb.AppendLine($"  <message name=\"{op.Key}Response\"><part name=\"{op.Key}Result\" type=\"xsd:anyType\"/></message>");
            }
            sb.AppendLine("  <portType name=\"PixiApiPortType\">");
            foreach (var op in Operations.Keys)
                sb.AppendLine($"    <operation name=\"{op}\"><input message=\"tns:{op}Request\"/><output message=\"tns:{op}Response\"/></operation>");
            sb.AppendLine("  </portType>");
            sb.AppendLine("  <binding name=\"PixiApiBinding\" type=\"tns:PixiApiPortType\"><soap:binding style=\"rpc\" transport=\"http://schemas.xmlsoap.org/soap/http\"/></binding>");
            sb.AppendLine($"  <service name=\"PixiApi\"><port name=\"PixiApiPort\" binding=\"tns:PixiApiBinding\"><soap:address location=\"{location}\"/></port></service>");
            sb.AppendLine("</definitions>");
            return sb.ToString();
        }

        private void Call(HttpListenerContext context, string ns)
        {
            XElement call;
            try { call = XDocument.Parse(WebServer.ReadBody(context.Request)).Descendants(Soap + "Body").Elements().First(); }
            catch (Exception ex) { Fault(context, "Client", "Kein SOAP-Aufruf: " + ex.Message); return; }
            string op = call.Name.LocalName;
            if (!Operations.ContainsKey(op) || call.Name.NamespaceName != ns)
            {
                Fault(context, "Client", $"Unbekannte Operation {call.Name}");
                return;
            }
            var args = call.Elements().ToDictionary(e => e.Name.LocalName, e => e.Value);
            IEnumerable<XElement> rows;
            try { rows = Rows(op, args).ToList(); }
            catch (Exception ex) when (ex is FormatException || ex is KeyNotFoundException || ex is OverflowException)
            {
                Fault(context, "Client", $"{op}: ungültige oder fehlende Parameter ({ex.Message})");
                return;
            }
            XNamespace tns = ns;
            var envelope = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "SOAP-ENV", Soap), new XAttribute(XNamespace.Xmlns + "ns1", tns),
                new XElement(Soap + "Body", new XElement(tns + (op + "Response"), new XElement(op + "Result", rows))));
            WebServer.Respond(context, 200, "text/xml", "<?xml version=\"1.0\" encoding=\"UTF-8\"?>" + envelope);
        }

        private IEnumerable<XElement> Rows(string op, Dictionary<string, string> args)
        {
            switch (op)
            {
                case "pixiGetShops": return Table("shops");
                case "pixiGetCountries": return Table("countries");
                case "pixiGetLocations": return Table("locations");
                case "pixiGetAddress": return Table("addresses").Where(r => r.Element("AddrKey").Value == int.Parse(args["AdrRef"]).ToString());
                case "pixiGetCustomerInfo": return Table("customers").Where(r => r.Element("CustomerKey").Value == int.Parse(args["CustomerKey"]).ToString());
                case "pixiReadInvoices": return Invoices().Where(r => Key(r) > int.Parse(args["_InvoiceKeyFrom"])).Take(int.Parse(args["_RowCount"]));
                case "pixiGetInvoiceLines":
                    bool special = args.TryGetValue("IncludeSpecialInvLines", out string s) && s == "1";
                    var invoice = Invoices().FirstOrDefault(r => r.Element("InvoiceNr").Value == args["InvoiceNr"]);
                    return invoice == null ? Enumerable.Empty<XElement>() : Lines(invoice).Where(l => special || int.Parse(l.Element("OrderLineKey").Value) >= 0);
                default: // pixiGetInvoice
                    if (args.TryGetValue("InvoiceNr", out string nr) && nr != "")
                        return Invoices().Where(r => r.Element("InvoiceNr").Value == nr);
                    DateTime from = DateTime.ParseExact(args["InvoiceDateFrom"], "yyyyMMdd", Inv), to = DateTime.ParseExact(args["InvoiceDateTo"], "yyyyMMdd", Inv);
                    args.TryGetValue("PixiShopID", out string shop);
                    int keyFrom = args.TryGetValue("InvoiceKeyFrom", out string k) && k != "" ? int.Parse(k) : 0;
                    return Invoices().Where(r => Date(r) >= from && Date(r) < to && Key(r) > keyFrom && (string.IsNullOrEmpty(shop) || r.Element("ShopID").Value == shop))
                        .Take(args.TryGetValue("RowCount", out string c) && c != "" ? int.Parse(c) : int.MaxValue);
            }
        }

        private IEnumerable<XElement> Table(string name) => _data.Element(name).Elements("row").Select(r => new XElement(r));

        private static int Key(XElement invoice) => int.Parse(invoice.Element("InvoiceKey").Value);

        private static DateTime Date(XElement invoice) => DateTime.ParseExact(invoice.Element("InvDate").Value, "yyyy-MM-dd", Inv);

        private static decimal Dec(XElement row, string field) => decimal.Parse((string)row.Element(field) ?? "0", Inv);

        private static decimal Round(decimal value) => Math.Round(value, 2, MidpointRounding.AwayFromZero);

        /// <summary>The invoice's lines with their gross unit price (ItemPrice) at the invoice's VAT rate.</summary>
        private IEnumerable<XElement> Lines(XElement invoice)
        {
            return Table("invoicelines").Where(l => l.Element("InvoiceRef").Value == invoice.Element("InvoiceKey").Value).Select(l =>
            {
                string vat = l.Element("ItemVAT").Value;
                decimal perc = vat == "H" ? Dec(invoice, "VATHighPerc") : vat == "L" ? Dec(invoice, "VATLowPerc") : 0;
                l.Add(new XElement("ItemPrice", Round(Dec(l, "ItemPriceNoVAT") * (1 + perc / 100)).ToString(Inv)));
                return l;
            });
        }

        /// <summary>The invoices by key, each with its sums computed from its lines (special lines left out),
        /// shipping and voucher.</summary>
        private IEnumerable<XElement> Invoices()
        {
            return Table("invoices").OrderBy(Key).Select(r =>
            {
                var lines = Lines(r).Where(l => int.Parse(l.Element("OrderLineKey").Value) >= 0).ToList();
                decimal Base(string vat) => lines.Where(l => l.Element("ItemVAT").Value == vat).Sum(l => Dec(l, "ItemQty") * Dec(l, "ItemPriceNoVAT"));
                decimal ship = Dec(r, "ShipCost"), highPerc = Dec(r, "VATHighPerc");
                decimal shipNet = r.Element("VATinShipCost").Value == "Y" ? Round(ship / (1 + highPerc / 100)) : ship;
                decimal baseHigh = Base("H") + (ship - shipNet), baseLow = Base("L");
                decimal vatHigh = Round(baseHigh * highPerc / 100), vatLow = Round(baseLow * Dec(r, "VATLowPerc") / 100);
                decimal noVat = Base("H") + baseLow + Base("N") + shipNet;
                decimal total = lines.Sum(l => Dec(l, "ItemQty") * Dec(l, "ItemPrice")) + ship - Dec(r, "VoucherSum_OrderCurr");
                r.Add(new XElement("VATBaseHigh", baseHigh.ToString(Inv)), new XElement("VATBaseLow", baseLow.ToString(Inv)),
                      new XElement("VATHigh", vatHigh.ToString(Inv)), new XElement("VATLow", vatLow.ToString(Inv)),
                      new XElement("VATSum", (vatHigh + vatLow).ToString(Inv)), new XElement("TotalNoVAT", noVat.ToString(Inv)),
                      new XElement("Total", total.ToString(Inv)));
                return r;
            });
        }

        private static void Fault(HttpListenerContext context, string code, string message)
        {
            var envelope = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "SOAP-ENV", Soap),
                new XElement(Soap + "Body", new XElement(Soap + "Fault", new XElement("faultcode", "SOAP-ENV:" + code), new XElement("faultstring", message))));
            WebServer.Respond(context, 500, "text/xml", envelope.ToString());
        }
    }
}
