// Stand-in for the PlentyMarkets REST API (<system>/rest/) as the 023 client calls it: login; orders with their
// documents, accounting summaries, shipping information and addresses; document lists and ZIP downloads by date;
// contacts and addresses; payments, their properties and methods; referrers; units; export settings.
// It is not PlentyMarkets: users and data come from Data/Plenty/Plenty.json; tokens and the rate-limit counters live
// in memory while the server runs. Every route but POST login wants "Authorization: Bearer <accessToken>" (else 401).
// Lists are paged as {page, totalsCount, isLastPage, lastPageNumber, firstOnPage, lastOnPage, itemsPerPage, entries}
// (page from 1, itemsPerPage default 50); single-order lists (addresses, payments, referrers, units...) are bare arrays.
// Downloads answer a ZIP holding one PDF per document (an empty ZIP past the last page). Every answer carries the
// x-plenty-global-* limit headers; past the short-period limit it is 429 with retry-after.
// Paths under /plenty/: login, orders[/{id}[/documents[/downloads][/{type}] | /shipping/shipping_information
// | /addresses/{typeId}]], orders/documents/{type} | accounting_summary | downloads/{type}, orders/referrers,
// accounts/contacts[/{id}], accounts/addresses/{id}, payments/methods, payments/orders/{id}, payments/{id}/properties,
// items/units, exports.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using ICSharpCode.SharpZipLib.Zip;
using System.Text.RegularExpressions;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace WebStandIn
{
    public class PlentyHandler : IApiHandler
    {
        private static readonly Encoding Latin1 = Encoding.GetEncoding(28591);
        private readonly JObject _data = JsonConvert.DeserializeObject<JObject>(File.ReadAllText(Path.Combine(WebServer.DataFolder, "Plenty", "Plenty.json")),
            new JsonSerializerSettings { DateParseHandling = DateParseHandling.None, FloatParseHandling = FloatParseHandling.Decimal });
        private readonly ConcurrentDictionary<string, int> _tokens = new ConcurrentDictionary<string, int>();
        private readonly object _limitLock = new object();
        private DateTime _longStart = DateTime.MinValue, _shortStart = DateTime.MinValue;
        private int _longCalls, _shortCalls;

        public string Prefix => "/plenty/";

        public void Handle(HttpListenerContext context, string path)
        {
            var query = context.Request.QueryString;
            if (!CountCall(context))
                return;
            string method = context.Request.HttpMethod;
            if (path == "login" && method == "POST")
            {
                var user = _data["users"].FirstOrDefault(u => (string)u["username"] == query["username"] && (string)u["password"] == query["password"]);
                if (user == null)
                {
                    Error(context, 401, "Benutzername oder Passwort ist falsch.");
                    return;
                }
                string token = Guid.NewGuid().ToString("N") + Guid.NewGuid().ToString("N");
                // Tokens stay valid for as long as the server runs, though the answer says
                // expiresIn 86400. PlentyMarkets' access tokens stop working after that time.
                _tokens[token] = (int)user["user_id"];
                context.Response.AddHeader("Date", DateTime.UtcNow.ToString("r", CultureInfo.InvariantCulture));
                WebServer.Json(context, 200, new JObject { ["tokenType"] = "Bearer", ["expiresIn"] = 86400, ["accessToken"] = token,
                                                 ["refreshToken"] = Guid.NewGuid().ToString("N"), ["user_id"] = user["user_id"] });
                return;
            }
            string auth = context.Request.Headers["Authorization"] ?? "";
            if (!auth.StartsWith("Bearer ") || !_tokens.ContainsKey(auth.Substring(7)))
            {
                Error(context, 401, "Nicht angemeldet: Das Zugriffstoken fehlt oder ist ungültig.");
                return;
            }
            // Past login, only GET is served. PlentyMarkets also takes writes, such as POST or PUT
            // on orders, and those answer 405 here.
            if (method != "GET")
            {
                Error(context, 405, "Methode " + method + " ist hier nicht erlaubt.");
                return;
            }
            string[] parts = path.Trim('/').Split('/');
            // The route with every number replaced by "#", and those numbers in order.
            string route = string.Join("/", parts.Select(s => Regex.IsMatch(s, "^[0-9]+$") ? "#" : s));
            int[] ids = parts.Where(s => Regex.IsMatch(s, "^[0-9]+$")).Select(int.Parse).ToArray();
            JToken order = route.StartsWith("orders/#") ? _data["orders"].FirstOrDefault(o => (int)o["id"] == ids[0]) : null;
            if (route.StartsWith("orders/#") && order == null)
            {
                Error(context, 404, $"Auftrag {ids[0]} nicht gefunden.");
                return;
            }
            bool withReferences = (query.GetValues("with[]") ?? query.GetValues("with") ?? new string[0]).Contains("references");
            Match m;
            if (route == "orders")
                Paged(context, _data["orders"].Where(o => OrderMatches(o, query)).Select(OrderOut));
            else if (route == "orders/#")
                WebServer.Json(context, 200, OrderOut(order));
            else if (route == "orders/#/documents")
                Paged(context, Documents(ids[0], null).Select(d => DocumentOut(d, withReferences)));
            else if ((m = Regex.Match(route, "^orders/#/documents/downloads(?:/([A-Za-z]+))?$")).Success)
                Zip(context, Documents(ids[0], m.Groups[1].Success ? DocumentType(m.Groups[1].Value) : null));
            else if ((m = Regex.Match(route, "^orders/#/documents/([A-Za-z]+)$")).Success)
                Paged(context, Documents(ids[0], DocumentType(m.Groups[1].Value)).Select(d => DocumentOut(d, withReferences)));
            else if (route == "orders/#/shipping/shipping_information" && order["shippingInformation"] != null)
                WebServer.Json(context, 200, order["shippingInformation"]);
            else if (route == "orders/#/shipping/shipping_information")
                Error(context, 404, $"Keine Versandinformationen zu Auftrag {ids[0]}.");
            else if (route == "orders/#/addresses/#")
                WebServer.Json(context, 200, new JArray(order["addressRelations"].Where(r => (int)r["typeId"] == ids[1])
                    .Select(r => Address((int)r["addressId"])).Where(a => a != null)));
            else if (route == "orders/documents/accounting_summary")
                Paged(context, _data["accountingSummaries"].Where(s => query["orderId"] == null || (string)s["orderId"] == query["orderId"]));
            else if ((m = Regex.Match(route, "^orders/documents/downloads/([A-Za-z]+)$")).Success)
                Zip(context, Page(DocumentsByDate(DocumentType(m.Groups[1].Value), query), query, out _).ToList());
            else if (route == "orders/referrers")
                WebServer.Json(context, 200, _data["referrers"]);
            else if ((m = Regex.Match(route, "^orders/documents/([A-Za-z]+)$")).Success)
                Paged(context, DocumentsByDate(DocumentType(m.Groups[1].Value), query).Select(d => DocumentOut(d, withReferences)));
            else if (route == "accounts/contacts")
                Paged(context, _data["contacts"]);
            else if (route == "accounts/contacts/#" || route == "accounts/addresses/#")
            {
                JToken found = route == "accounts/addresses/#" ? Address(ids[0]) : _data["contacts"].FirstOrDefault(c => (int)c["id"] == ids[0]);
                if (found == null)
                    Error(context, 404, (route == "accounts/addresses/#" ? "Adresse " : "Kontakt ") + ids[0] + " nicht gefunden.");
                else
                    WebServer.Json(context, 200, found);
            }
            else if (route == "payments/methods")
                WebServer.Json(context, 200, _data["paymentMethods"]);
            else if (route == "payments/orders/#")
                WebServer.Json(context, 200, new JArray(_data["payments"].Where(p => (int)p["orderId"] == ids[0])
                    .Select(p => new JObject(((JObject)p).Properties().Where(x => x.Name != "properties" && x.Name != "orderId")))));
            else if (route == "payments/#/properties")
                WebServer.Json(context, 200, new JArray((_data["payments"].FirstOrDefault(p => (int)p["id"] == ids[0])?["properties"] ?? new JArray())
                    .Select(x => new JObject(((JObject)x).Properties()) { ["paymentId"] = ids[0] })));
            else if (route == "items/units")
                WebServer.Json(context, 200, _data["units"]);
            else if (route == "exports")
                WebServer.Json(context, 200, _data["exports"]);
            else
                Error(context, 404, "Unbekannter Pfad: " + path);
        }

        /// <summary>Counts the call in both periods and sets the limit headers; false (and 429) past the short limit.</summary>
        private bool CountCall(HttpListenerContext context)
        {
            JToken limits = _data["rateLimits"];
            int longLimit = (int)limits["longPeriodLimit"], longDecay = (int)limits["longPeriodDecay"];
            int shortLimit = (int)limits["shortPeriodLimit"], shortDecay = (int)limits["shortPeriodDecay"];
            int longLeft, shortLeft, longRest, shortRest;
            lock (_limitLock)
            {
                DateTime now = DateTime.UtcNow;
                if ((now - _longStart).TotalSeconds >= longDecay) { _longStart = now; _longCalls = 0; }
                if ((now - _shortStart).TotalSeconds >= shortDecay) { _shortStart = now; _shortCalls = 0; }
                longLeft = longLimit - ++_longCalls;
                shortLeft = shortLimit - ++_shortCalls;
                longRest = (int)Math.Ceiling(longDecay - (now - _longStart).TotalSeconds);
                shortRest = (int)Math.Ceiling(shortDecay - (now - _shortStart).TotalSeconds);
            }
            var headers = context.Response.Headers;
            headers["x-plenty-global-long-period-limit"] = longLimit.ToString();
            headers["x-plenty-global-long-period-decay"] = longRest.ToString();
            headers["x-plenty-global-long-period-calls-left"] = Math.Max(0, longLeft).ToString();
            headers["x-plenty-global-short-period-limit"] = shortLimit.ToString();
            headers["x-plenty-global-short-period-decay"] = shortRest.ToString();
            headers["x-plenty-global-short-period-calls-left"] = Math.Max(0, shortLeft).ToString();
            if (longLeft >= 0 && shortLeft >= 0)
                return true;
            headers["retry-after"] = (longLeft < 0 ? longRest : shortRest).ToString();
            Error(context, 429, "Zu viele Anfragen.");
            return false;
        }

        /// <summary>
        /// Only the status and creation-date filters are applied. Other order filters of
        /// PlentyMarkets, such as updatedAtFrom or orderType, are ignored here, so every order
        /// passes them.
        /// </summary>
        private static bool OrderMatches(JToken order, System.Collections.Specialized.NameValueCollection query)
        {
            decimal status = (decimal)order["statusId"];
            DateTime created = WallTime((string)order["createdAt"]);
            return (query["statusFrom"] == null || status >= decimal.Parse(query["statusFrom"], CultureInfo.InvariantCulture))
                && (query["statusTo"] == null || status <= decimal.Parse(query["statusTo"], CultureInfo.InvariantCulture))
                && (query["createdAtFrom"] == null || created >= WallTime(query["createdAtFrom"]))
                && (query["createdAtTo"] == null || created <= WallTime(query["createdAtTo"]));
        }

        /// <summary>Date and time as written (an offset is not applied), as the system's own time zone reads them.</summary>
        private static DateTime WallTime(string value) => DateTimeOffset.Parse(value, CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal).DateTime;

        private static JToken OrderOut(JToken order) => new JObject(((JObject)order).Properties().Where(p => p.Name != "shippingInformation"));

        /// <summary>The API's document type of a route segment: creditNote is credit_note, reversal is reversal_document.</summary>
        private static string DocumentType(string routeType) =>
            routeType == "reversal" ? "reversal_document" : Regex.Replace(routeType, "[A-Z]", c => "_" + c.Value.ToLowerInvariant());

        private IEnumerable<JToken> Documents(int orderId, string type) =>
            _data["documents"].Where(d => (int)d["orderId"] == orderId && (type == null || (string)d["type"] == type));

        private IEnumerable<JToken> DocumentsByDate(string type, System.Collections.Specialized.NameValueCollection query) =>
            _data["documents"].Where(d => (string)d["type"] == type
                && (query["displayDateFrom"] == null || WallTime((string)d["displayDate"]) >= WallTime(query["displayDateFrom"]))
                && (query["displayDateTo"] == null || WallTime((string)d["displayDate"]) <= WallTime(query["displayDateTo"])))
            .OrderBy(d => WallTime((string)d["displayDate"])).ThenBy(d => (int)d["id"]);

        private static JToken DocumentOut(JToken d, bool withReferences)
        {
            var result = new JObject
            {
                ["id"] = d["id"], ["type"] = d["type"], ["number"] = d["number"], ["numberWithPrefix"] = d["numberWithPrefix"],
                ["directoryId"] = d["orderId"].ToString(), ["path"] = $"{d["orderId"]}/{FileName(d)}", ["userId"] = 7, ["source"] = "plenty",
                ["createdAt"] = d["displayDate"], ["updatedAt"] = d["displayDate"], ["displayDate"] = d["displayDate"]
            };
            if (withReferences)
                result["references"] = new JArray(new JObject { ["type"] = "order", ["value"] = d["orderId"].ToString() });
            return result;
        }

        private static string FileName(JToken d) => $"{d["type"]}_{d["numberWithPrefix"]}.pdf";

        private JToken Address(int id) => _data["addresses"].FirstOrDefault(a => (int)a["id"] == id);

        private static IEnumerable<JToken> Page(IEnumerable<JToken> all, System.Collections.Specialized.NameValueCollection query, out JObject page)
        {
            var list = all.ToList();
            int size = int.TryParse(query["itemsPerPage"], out int s) && s > 0 ? s : 50;
            int number = int.TryParse(query["page"], out int p) && p > 0 ? p : 1;
            int last = Math.Max(1, (list.Count + size - 1) / size);
            var entries = list.Skip((number - 1) * size).Take(size).ToList();
            page = new JObject
            {
                ["page"] = number, ["totalsCount"] = list.Count, ["isLastPage"] = number >= last, ["lastPageNumber"] = last,
                ["firstOnPage"] = entries.Count == 0 ? 0 : (number - 1) * size + 1, ["lastOnPage"] = entries.Count == 0 ? 0 : (number - 1) * size + entries.Count,
                ["itemsPerPage"] = size, ["entries"] = new JArray(entries)
            };
            return entries;
        }

        private static void Paged(HttpListenerContext context, IEnumerable<JToken> all)
        {
            Page(all, context.Request.QueryString, out JObject page);
            WebServer.Json(context, 200, page);
        }

        /// <summary>A ZIP archive with one PDF per document, stored uncompressed.</summary>
        private void Zip(HttpListenerContext context, IEnumerable<JToken> documents)
        {
            using (var buffer = new MemoryStream())
            {
                using (var zip = new ZipOutputStream(buffer) { IsStreamOwner = false, UseZip64 = UseZip64.Off })
                {
                    foreach (JToken d in documents)
                    {
                        // The PDF is composed here as one page of text from the data of
                        // Plenty.json. PlentyMarkets answers with the document file it generated
                        // and stored.
                        byte[] pdf = Pdf(DocumentLines(d));
                        zip.PutNextEntry(new ZipEntry(FileName(d)) { CompressionMethod = CompressionMethod.Stored, Size = pdf.Length, IsUnicodeText = true });
                        zip.Write(pdf, 0, pdf.Length);
                    }
                }
                WebServer.Respond(context, 200, "application/zip", buffer.ToArray());
            }
        }

        /// <summary>The text of a document as the shop prints it: sender, customer address, kind and number, dates,
        /// customer and payment, positions, totals, terms and the company footer.</summary>
        private List<string> DocumentLines(JToken d)
        {
            var de = CultureInfo.GetCultureInfo("de-DE");
            var names = new Dictionary<string, string> { ["invoice"] = "Rechnung", ["credit_note"] = "Gutschrift", ["delivery_note"] = "Lieferschein",
                ["invoice_external"] = "Externe Rechnung", ["reversal_document"] = "Stornobeleg", ["reversal_refund"] = "Storno-Gutschrift", ["return_note"] = "Retourenschein" };
            JToken company = _data["company"];
            JToken order = _data["orders"].First(o => (int)o["id"] == (int)d["orderId"]);
            JToken contact = _data["contacts"].FirstOrDefault(c => order["relations"].Any(r => (string)r["relation"] == "receiver" && (int)r["referenceId"] == (int)c["id"]));
            JToken address = Address((int?)order["addressRelations"].FirstOrDefault(r => (int)r["typeId"] == 1)?["addressId"] ?? 0);
            JToken amount = order["amounts"].First(a => (bool)a["isSystemCurrency"]);
            string mop = (string)order["properties"].FirstOrDefault(p => (int)p["typeId"] == 3)?["value"];
            var lines = new List<string> { (string)company["sender"], "" };
            lines.AddRange(new[] { (string)address?["name1"], (address?["name2"] + " " + address?["name3"]).Trim(), address?["address1"] + " " + address?["address2"],
                                   address?["postalCode"] + " " + address?["town"] }.Where(x => !string.IsNullOrWhiteSpace(x)));
            lines.AddRange(new[]
            {
                "", (names.TryGetValue((string)d["type"], out string name) ? name : (string)d["type"]) + " " + d["numberWithPrefix"],
                $"Belegdatum: {WallTime((string)d["displayDate"]):dd.MM.yyyy}   Auftrag: {order["id"]} vom {WallTime((string)order["createdAt"]):dd.MM.yyyy}",
                $"Kundennummer: {contact?["number"]}   Debitor: {contact?["bookAccount"]}   Zahlungsart: {_data["paymentMethods"].FirstOrDefault(p => (string)p["id"] == mop)?["name"]}",
                "", "Pos.  Menge  Bezeichnung                          USt.   Einzelpreis    Gesamt"
            });
            int position = 0;
            foreach (JToken item in order["orderItems"])
            {
                JToken price = item["amounts"].First(a => (bool)a["isSystemCurrency"]);
                decimal quantity = (decimal)item["quantity"], gross = (decimal)price["priceGross"];
                lines.Add($"{++position,4}  {quantity.ToString("0.##", de),5}  {(string)item["orderItemName"],-35}  {((decimal)item["vatRate"]).ToString("0.##", de),3} %  " +
                          $"{gross.ToString("N2", de),8} EUR  {(quantity * gross).ToString("N2", de),8} EUR");
            }
            lines.Add($"Netto {((decimal)amount["netTotal"]).ToString("N2", de)} EUR   USt. {((decimal)amount["vatTotal"]).ToString("N2", de)} EUR   " +
                      $"Gesamt {((decimal)amount["invoiceTotal"]).ToString("N2", de)} {amount["currency"]}");
            lines.AddRange(new[] { "", (string)company["terms"][(string)d["type"]] ?? "", "" });
            lines.AddRange(company["footer"].Values<string>());
            return lines;
        }

        /// <summary>A one-page PDF (Courier, WinAnsi) showing the lines.</summary>
        private static byte[] Pdf(List<string> lines)
        {
            var content = new StringBuilder("BT /F1 9 Tf 40 790 Td 13 TL\n");
            foreach (string line in lines)
                content.Append('(').Append(line.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)")).Append(") '\n");
            content.Append("ET");
            var objects = new[]
            {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>",
                $"<< /Length {Latin1.GetByteCount(content.ToString())} >>\nstream\n{content}\nendstream"
            };
            var pdf = new StringBuilder("%PDF-1.4\n");
            var offsets = new List<int>();
            for (int i = 0; i < objects.Length; i++)
            {
                offsets.Add(Latin1.GetByteCount(pdf.ToString()));
                pdf.Append($"{i + 1} 0 obj\n{objects[i]}\nendobj\n");
            }
            int xref = Latin1.GetByteCount(pdf.ToString());
            pdf.Append($"xref\n0 {objects.Length + 1}\n0000000000 65535 f \n");
            foreach (int offset in offsets)
                pdf.Append($"{offset:D10} 00000 n \n");
            pdf.Append($"trailer\n<< /Size {objects.Length + 1} /Root 1 0 R >>\nstartxref\n{xref}\n%%EOF\n");
            return Latin1.GetBytes(pdf.ToString());
        }

        private static void Error(HttpListenerContext context, int status, string message)
        {
            WebServer.Json(context, status, new JObject { ["error"] = new JObject { ["code"] = status, ["message"] = message } });
        }
    }
}
