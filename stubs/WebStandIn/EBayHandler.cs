// Stand-in for the eBay REST APIs that 005 (EBayApiClient) calls, under /ebay/; it is not eBay. It serves
// the OAuth token endpoint (refresh-token grant, Basic auth with appid:certid), the Finances API's payouts
// and transactions (filter, limit/offset paging with "next"/"prev" links) and the Account API's payments
// program. Answers are computed from Data/EBay/: apps.json holds the application keys and the refresh
// tokens issued to each (seller and granted scopes), <seller>.json the seller's payouts, transactions and
// payments programs. Access tokens it issues live in memory.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Web;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace WebStandIn
{
    public class EBayHandler : IApiHandler
    {
        private const string FinancesScope = "https://api.ebay.com/oauth/api_scope/sell.finances";
        private static readonly ConcurrentDictionary<string, JObject> AccessTokens = new ConcurrentDictionary<string, JObject>();

        public string Prefix => "/ebay/";

        public void Handle(HttpListenerContext context, string path)
        {
            if (path == "identity/v1/oauth2/token" && context.Request.HttpMethod == "POST")
            {
                Token(context);
                return;
            }
            string bearer = context.Request.Headers["Authorization"] ?? "";
            if (!bearer.StartsWith("Bearer ") || !AccessTokens.TryGetValue(bearer.Substring(7), out var grant))
            {
                Error(context, 401, 1001, "OAuth", "Invalid access token");
                return;
            }
            var scopes = grant["scopes"].Values<string>().ToList();
            var seller = Load((string)grant["seller"] + ".json");
            var query = HttpUtility.ParseQueryString(context.Request.Url.Query);
            var parts = path.Split('/');
            if (path == "sell/finances/v1/payout" || path == "sell/finances/v1/transaction")
            {
                if (!scopes.Contains(FinancesScope))
                    Error(context, 403, 1100, "ACCESS", "Insufficient permissions to fulfill the request.");
                else if (parts[3] == "payout")
                    Page(context, query, "payouts", seller, 200, "payoutDate", "lastAttemptedPayoutDate", "payoutStatus");
                else
                    Page(context, query, "transactions", seller, 1000, "payoutId", "transactionDate", "transactionType", "transactionStatus");
            }
            else if (parts.Length == 6 && path.StartsWith("sell/account/v1/payments_program/"))
            {
                var program = seller["paymentsPrograms"].FirstOrDefault(p => (string)p["marketplaceId"] == parts[4] && (string)p["paymentsProgramType"] == parts[5]);
                if (!scopes.Any(s => s.StartsWith("https://api.ebay.com/oauth/api_scope/sell.account")))
                    Error(context, 403, 1100, "ACCESS", "Insufficient permissions to fulfill the request.");
                else if (program == null)
                    Error(context, 404, 20403, "API_ACCOUNT", "No payments program " + parts[5] + " for marketplace " + parts[4] + ".");
                else
                    WebServer.Json(context, 200, program);
            }
            else
                Error(context, 404, 2002, "ACCESS", "Resource not found");
        }

        /// <summary>Refresh-token grant: the Basic auth must name a known application, the refresh token must be
        /// one issued to it and the scopes must lie within those granted.</summary>
        private static void Token(HttpListenerContext context)
        {
            var form = HttpUtility.ParseQueryString(WebServer.ReadBody(context.Request));
            string client = WebServer.BasicCredentials(context.Request);
            var app = Load("apps.json")["apps"].FirstOrDefault(a => (string)a["appid"] + ":" + (string)a["certid"] == client);
            var grant = app?["refreshTokens"].FirstOrDefault(t => (string)t["refreshToken"] == form["refresh_token"]);
            var requested = (form["scope"] ?? "").Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
            if (app == null)
                OAuthError(context, 401, "invalid_client", "client authentication failed");
            else if (form["grant_type"] != "refresh_token")
                OAuthError(context, 400, "unsupported_grant_type", "grant type in request is not supported by the authorization server");
            else if (grant == null)
                OAuthError(context, 400, "invalid_grant", "the provided authorization refresh token is invalid or was issued to another client");
            else if (requested.Except(grant["scopes"].Values<string>()).Any())
                OAuthError(context, 400, "invalid_scope", "the requested scope is invalid, unknown, malformed, or exceeds the scope granted to the client");
            else
            {
                string token = "v^1.1#i^1#" + Guid.NewGuid().ToString("N");
                AccessTokens[token] = new JObject { ["seller"] = grant["seller"], ["scopes"] = new JArray(requested.Length > 0 ? requested : grant["scopes"].Values<string>().ToArray()) };
                // The access token stays valid for as long as the server runs, although expires_in
                // promises only 7200 seconds, after which eBay rejects its user access tokens.
                WebServer.Json(context, 200, new JObject { ["access_token"] = token, ["expires_in"] = 7200, ["token_type"] = "User Access Token" });
            }
        }

        /// <summary>One page of the seller's items of a collection that match the filter (criteria
        /// "field:[from..to]" or "field:{value|value}", comma-separated, on the given fields only).</summary>
        private static void Page(HttpListenerContext context, System.Collections.Specialized.NameValueCollection query, string collection, JObject seller, int maxLimit, params string[] fields)
        {
            IEnumerable<JToken> items = seller[collection];
            foreach (var criterion in (query["filter"] ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var m = Regex.Match(criterion.Trim(), @"^(\w+):(?:\[(.*)\.\.(.*)\]|\{(.*)\})$");
                DateTime? from = null, to = null;
                if (!m.Success || !fields.Contains(m.Groups[1].Value) || m.Groups[2].Success && !(TryDate(m.Groups[2].Value, out from) && TryDate(m.Groups[3].Value, out to)))
                {
                    Error(context, 400, 135002, "API_FINANCES", "The filter '" + criterion + "' is invalid.");
                    return;
                }
                string field = m.Groups[1].Value;
                var values = m.Groups[4].Value.Split('|');
                items = items.Where(i => i[field] != null && (m.Groups[2].Success
                    ? TryDate((string)i[field], out var date) && (from == null || date >= from) && (to == null || date <= to)
                    : values.Contains((string)i[field]))).ToList();
            }
            if (collection == "payouts")
                items = query["sort"] == "payoutDate" ? items.OrderBy(i => (string)i["payoutDate"]) : items.OrderByDescending(i => (string)i["payoutDate"]);
            var all = items.ToList();
            if (!int.TryParse(query["limit"] ?? "20", out int limit) || limit < 1 || !int.TryParse(query["offset"] ?? "0", out int offset) || offset < 0)
            {
                Error(context, 400, 135003, "API_FINANCES", "The limit or offset value is invalid.");
                return;
            }
            limit = Math.Min(limit, maxLimit);
            var answer = new JObject { ["href"] = Link(context.Request.Url, limit, offset), ["limit"] = limit };
            if (offset + limit < all.Count) answer["next"] = Link(context.Request.Url, limit, offset + limit);
            answer["offset"] = offset;
            if (offset > 0) answer["prev"] = Link(context.Request.Url, limit, Math.Max(0, offset - limit));
            answer["total"] = all.Count;
            answer[collection] = new JArray(all.Skip(offset).Take(limit));
            WebServer.Json(context, 200, answer);
        }

        private static bool TryDate(string text, out DateTime? date)
        {
            bool ok = DateTime.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out var value);
            date = ok ? value : (DateTime?)null;
            return ok || text == "";
        }

        /// <summary>The request's address with the given limit and offset (replaced where present, else appended).</summary>
        private static string Link(Uri url, int limit, int offset)
        {
            string query = url.Query.TrimStart('?');
            foreach (var parameter in new[] { "limit=" + limit, "offset=" + offset })
            {
                var pattern = "(^|&)" + parameter.Split('=')[0] + "=[^&]*";
                query = Regex.IsMatch(query, pattern) ? Regex.Replace(query, pattern, "${1}" + parameter) : query + (query == "" ? "" : "&") + parameter;
            }
            return url.GetLeftPart(UriPartial.Path) + "?" + query;
        }

        private static JObject Load(string file)
        {
            return JsonConvert.DeserializeObject<JObject>(File.ReadAllText(Path.Combine(WebServer.DataFolder, "EBay", file)),
                new JsonSerializerSettings { DateParseHandling = DateParseHandling.None });
        }

        private static void OAuthError(HttpListenerContext context, int status, string error, string description)
        {
            WebServer.Json(context, status, new JObject { ["error"] = error, ["error_description"] = description });
        }

        private static void Error(HttpListenerContext context, int status, int errorId, string domain, string message)
        {
            WebServer.Json(context, status, new JObject { ["errors"] = new JArray(new JObject { ["errorId"] = errorId, ["domain"] = domain, ["category"] = "REQUEST", ["message"] = message }) });
        }
    }
}
