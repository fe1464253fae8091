// Stand-in for PayPal's SOAP API (urn:ebay:api:PayPalAPI, SOAP 1.1) as 018's PayPalClient calls it. It is not
// PayPal's service: under /paypal/ it answers TransactionSearch and GetTransactionDetails for the accounts of
// Data/PayPal/accounts.txt (username, password, signature, transaction file) from their transaction files
// (tab-separated, times in UTC). The RequesterCredentials header is accepted in PayPal's form
// (Credentials/Username, Password, Signature) and in the DataContract form Mono's WCF writes
// (credentialsField/usernameField ...). Wrong credentials give Ack Failure with error 10002.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Xml.Linq;

namespace WebStandIn
{
    public sealed class PayPalHandler : IApiHandler
    {
        private static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        private static readonly XNamespace Api = "urn:ebay:api:PayPalAPI";
        private static readonly XNamespace Ebl = "urn:ebay:apis:eBLBaseComponents";
        private static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        /// <summary>TransactionSearch returns at most this many transactions, newest first.</summary>
        public const int SearchLimit = 100;

        public string Prefix => "/paypal/";

        private static string Folder => Path.Combine(WebServer.DataFolder, "PayPal");

        public void Handle(HttpListenerContext context, string path)
        {
            if (context.Request.HttpMethod != "POST")
            {
                WebServer.Respond(context, 405, "text/plain", "SOAP 1.1: POST erwartet");
                return;
            }
            var envelope = XDocument.Parse(WebServer.ReadBody(context.Request)).Root;
            var call = envelope.Element(Soap + "Body")?.Elements().FirstOrDefault();
            string operation = call?.Name.LocalName ?? "";
            if (operation != "TransactionSearchReq" && operation != "GetTransactionDetailsReq")
            {
                Answer(context, 500, new XElement(Soap + "Fault", new XElement("faultcode", "soapenv:Client"),
                    new XElement("faultstring", "Unbekannte Operation " + operation)));
                return;
            }
            string responseName = operation.Substring(0, operation.Length - 3) + "Response";
            var request = call.Elements().FirstOrDefault();
            string version = request?.Element(Ebl + "Version")?.Value ?? "";
            var transactions = Account(envelope.Element(Soap + "Header"));
            XElement answer;
            if (transactions == null)
                answer = Response(responseName, version, "Failure", Error("10002", "Security error", "Security header is not valid", "Error"));
            else if (operation == "TransactionSearchReq")
                answer = Search(transactions, request, responseName, version);
            else
                answer = Details(transactions, request, responseName, version);
            Answer(context, 200, answer);
        }

        /// <summary>The transactions of the account the credentials header names, or null when they don't match.</summary>
        private static List<Transaction> Account(XElement header)
        {
            var credentials = header?.Descendants().FirstOrDefault(e => e.Name.LocalName == "RequesterCredentials");
            if (credentials == null) return null;
            string Value(string name) => credentials.Descendants()
                .FirstOrDefault(e => e.Name.LocalName == name || e.Name.LocalName == char.ToLowerInvariant(name[0]) + name.Substring(1) + "Field")?.Value ?? "";
            string user = Value("Username"), password = Value("Password"), signature = Value("Signature");
            foreach (var line in File.ReadAllLines(Path.Combine(Folder, "accounts.txt")).Skip(1))
            {
                var f = line.Split('\t');
                if (f.Length >= 4 && f[0] == user && f[1] == password && f[2] == signature)
                    return File.ReadAllLines(Path.Combine(Folder, f[3])).Skip(1).Where(l => l.Trim().Length > 0)
                        .Select(l => new Transaction(l.Split('\t'))).ToList();
            }
            return null;
        }

        private static XElement Search(List<Transaction> transactions, XElement request, string responseName, string version)
        {
            // Only StartDate and EndDate filter the search here; other TransactionSearch criteria
            // PayPal applies, such as Payer, TransactionID or Status, are ignored. A missing
            // StartDate counts as no lower bound, while PayPal requires StartDate.
            DateTime start = Time(request.Element(Api + "StartDate")?.Value) ?? DateTime.MinValue;
            DateTime end = Time(request.Element(Api + "EndDate")?.Value) ?? DateTime.MaxValue;
            var found = transactions.Where(t => t.Timestamp >= start && t.Timestamp < end).OrderByDescending(t => t.Timestamp).ToList();
            bool cut = found.Count > SearchLimit;
            var response = cut
                ? Response(responseName, version, "SuccessWithWarning", Error("11002", "Search warning",
                    "The number of results were truncated. Please change your search parameters if you wish to see all your results.", "Warning"))
                : Response(responseName, version, "Success");
            response.Add(found.Take(SearchLimit).Select(t => new XElement(Ebl + "PaymentTransactions",
                new XElement(Ebl + "Timestamp", Text(t.Timestamp)), new XElement(Ebl + "Timezone", "GMT"),
                new XElement(Ebl + "Type", t.Type), new XElement(Ebl + "Payer", t.Payer),
                new XElement(Ebl + "PayerDisplayName", t.PayerDisplayName), new XElement(Ebl + "TransactionID", t.Id),
                new XElement(Ebl + "Status", t.Status), Amount("GrossAmount", t.Gross, t.Currency),
                Amount("FeeAmount", t.Fee, t.Currency), Amount("NetAmount", t.Gross + t.Fee, t.Currency))));
            return response;
        }

        private static XElement Details(List<Transaction> transactions, XElement request, string responseName, string version)
        {
            string id = request.Element(Api + "TransactionID")?.Value ?? "";
            var t = transactions.FirstOrDefault(x => x.Id == id && x.HasDetails);
            if (t == null)
                return Response(responseName, version, "Failure", Error("10004", "Invalid transaction ID value", "The transaction id is not valid", "Error"));
            var response = Response(responseName, version, "Success");
            response.Add(new XElement(Ebl + "PaymentTransactionDetails",
                new XElement(Ebl + "ReceiverInfo", new XElement(Ebl + "Business", t.Receiver), new XElement(Ebl + "Receiver", t.Receiver)),
                new XElement(Ebl + "PayerInfo", new XElement(Ebl + "Payer", t.Payer)),
                new XElement(Ebl + "PaymentInfo", new XElement(Ebl + "TransactionID", t.Id),
                    new XElement(Ebl + "ParentTransactionID", t.ParentId), new XElement(Ebl + "PaymentDate", Text(t.Timestamp)),
                    Amount("GrossAmount", t.Gross, t.Currency), Amount("FeeAmount", t.Fee, t.Currency),
                    new XElement(Ebl + "PaymentStatus", t.Status)),
                new XElement(Ebl + "PaymentItemInfo", new XElement(Ebl + "InvoiceID", t.InvoiceId))));
            return response;
        }

        private static XElement Response(string name, string version, string ack, XElement error = null) =>
            new XElement(Api + name, new XAttribute(XNamespace.Xmlns + "ebl", Ebl.NamespaceName),
                new XElement(Ebl + "Timestamp", Text(DateTime.UtcNow)), new XElement(Ebl + "Ack", ack),
                new XElement(Ebl + "CorrelationID", Guid.NewGuid().ToString("N").Substring(0, 13)), error,
                new XElement(Ebl + "Version", version), new XElement(Ebl + "Build", "000000"));

        private static XElement Error(string code, string shortMessage, string longMessage, string severity) =>
            new XElement(Ebl + "Errors", new XElement(Ebl + "ShortMessage", shortMessage), new XElement(Ebl + "LongMessage", longMessage),
                new XElement(Ebl + "ErrorCode", code), new XElement(Ebl + "SeverityCode", severity));

        private static XElement Amount(string name, decimal value, string currency) =>
            new XElement(Ebl + name, new XAttribute("currencyID", currency), value.ToString("0.00", Inv));

        private static string Text(DateTime utc) => utc.ToString("yyyy-MM-dd'T'HH:mm:ss'Z'", Inv);

        /// <summary>An xsd:dateTime; one without zone counts as UTC, as at PayPal.</summary>
        private static DateTime? Time(string text) => string.IsNullOrWhiteSpace(text) ? (DateTime?)null
            : DateTime.Parse(text.Trim(), Inv, DateTimeStyles.AssumeUniversal | DateTimeStyles.AdjustToUniversal);

        private static void Answer(HttpListenerContext context, int status, XElement body)
        {
            var envelope = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soapenv", Soap.NamespaceName),
                new XElement(Soap + "Header"), new XElement(Soap + "Body", body));
            WebServer.Respond(context, status, "text/xml", "<?xml version=\"1.0\" encoding=\"utf-8\"?>" + envelope.ToString(SaveOptions.DisableFormatting));
        }

        /// <summary>One line of a transaction file: TransactionID, Timestamp (UTC), Type, Status, Payer,
        /// PayerDisplayName, Gross, Fee, Currency, Receiver, ParentTransactionID, InvoiceID, Details (1: known to
        /// GetTransactionDetails, 0: answered with error 10004 like PayPal's bank transfers).</summary>
        private sealed class Transaction
        {
            public readonly string Id, Type, Status, Payer, PayerDisplayName, Currency, Receiver, ParentId, InvoiceId;
            public readonly DateTime Timestamp;
            public readonly decimal Gross, Fee;
            public readonly bool HasDetails;

            public Transaction(string[] f)
            {
                Id = f[0]; Timestamp = Time(f[1]).Value; Type = f[2]; Status = f[3]; Payer = f[4]; PayerDisplayName = f[5];
                Gross = decimal.Parse(f[6], Inv); Fee = decimal.Parse(f[7], Inv); Currency = f[8]; Receiver = f[9];
                ParentId = f[10]; InvoiceId = f[11]; HasDetails = f[12] == "1";
            }
        }
    }
}
