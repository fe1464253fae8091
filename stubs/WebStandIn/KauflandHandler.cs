// Stand-in for Kaufland's seller API v1 and its report files, as 009 (Ixnovia.Company.Real.Communicator) calls them;
// not Kaufland's service. Under /kaufland/api/v1/: GET status/ping, GET reports/seller (the seller's reports as a root
// JSON array, paged by limit/offset), POST reports/bookings-new {"from","to"} (a new report, "new" when first listed and
// "done" from the next listing on); each call must carry Hm-Client, Hm-Timestamp and the HMAC-SHA256 Hm-Signature of
// "METHOD\nURL\nBODY\nTIMESTAMP" with the client's secret key (Data/Kaufland/clients.csv), else 401.
// GET /kaufland/report_files/<seller>/report_booking_gmu_<id>.csv answers the bookings of Data/Kaufland/bookings.csv in
// the report's period. The reports present at start come from Data/Kaufland/reports.csv; new ones live in memory.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;

namespace WebStandIn
{
    /// <summary>
    /// Dispatches by path: report file downloads need no signature, while every api/v1 call is
    /// first checked by Seller, which recomputes the HMAC with the key from the clients file, and
    /// is then matched as "METHOD path". The report list is shared across requests and guarded by a
    /// lock on it. Listing and creating reports change its entries, and Bookings filters the
    /// bookings file by a report's period.
    /// </summary>
    public sealed class KauflandHandler : IApiHandler
    {
        private const string TimeFormat = "yyyy-MM-dd HH:mm:ss";

        private sealed class Report
        {
            public int Id;
            public string Seller, Type, Status = "done", DateRequested, From, To;
            public bool Listed;
        }

        private readonly List<Report> _reports;

        public KauflandHandler()
        {
            _reports = Rows("reports.csv").Select(r => new Report { Id = int.Parse(r[0]), Seller = r[1], Type = r[2], DateRequested = r[3], From = r[4], To = r[5] }).ToList();
        }

        public string Prefix => "/kaufland/";

        public void Handle(HttpListenerContext context, string path)
        {
            var request = context.Request;
            var file = Regex.Match(path, @"^report_files/(\d+)/report_booking_gmu_(\d+)\.csv$");
            if (file.Success && request.HttpMethod == "GET")
            {
                Report report;
                lock (_reports) report = _reports.FirstOrDefault(r => r.Id == int.Parse(file.Groups[2].Value) && r.Seller == file.Groups[1].Value && r.Type == "booking" && r.Status == "done");
                if (report == null)
                    WebServer.Respond(context, 404, "text/plain", "report file not found");
                else
                    WebServer.Respond(context, 200, "text/csv", Bookings(report.From, report.To));
                return;
            }
            if (!path.StartsWith("api/v1/"))
            {
                Json(context, 404, "{\"message\":\"not found\"}");
                return;
            }

            string body = WebServer.ReadBody(request);
            string seller = Seller(request, body);
            if (seller == null)
            {
                Json(context, 401, "{\"message\":\"invalid Hm-Client or Hm-Signature\"}");
                return;
            }
            string call = request.HttpMethod + " " + path.Substring(7).TrimEnd('/');
            if (call == "GET status/ping")
            {
                Json(context, 200, "{\"message\":\"pong\"}");
            }
            else if (call == "GET reports/seller")
            {
                int limit, offset;
                if (!int.TryParse(request.QueryString["limit"] ?? "30", out limit) || limit < 1 || limit > 100
                    || !int.TryParse(request.QueryString["offset"] ?? "0", out offset) || offset < 0)
                {
                    Json(context, 400, "{\"message\":\"invalid limit or offset\"}");
                    return;
                }
                lock (_reports)
                {
                    var page = _reports.Where(r => r.Seller == seller).Skip(offset).Take(limit).ToList();
                    Json(context, 200, "[" + string.Join(",", page.Select(r => ReportJson(r, request))) + "]");
                    foreach (var report in page)
                    {
                        if (report.Status == "new" && report.Listed) report.Status = "done";
                        report.Listed = true;
                    }
                }
            }
            else if (call == "POST reports/bookings-new")
            {
                string from = Regex.Match(body, "\"from\"\\s*:\\s*\"([^\"]*)\"").Groups[1].Value;
                string to = Regex.Match(body, "\"to\"\\s*:\\s*\"([^\"]*)\"").Groups[1].Value;
                DateTime fromTime, toTime;
                if (!TryTime(from, out fromTime) || !TryTime(to, out toTime) || fromTime > toTime)
                {
                    Json(context, 400, "{\"message\":\"from and to (" + TimeFormat + ", from <= to) are required\"}");
                    return;
                }
                lock (_reports)
                {
                    var report = new Report { Id = _reports.Max(r => r.Id) + 1, Seller = seller, Type = "booking", Status = "new",
                                              DateRequested = DateTime.Now.ToString(TimeFormat, CultureInfo.InvariantCulture), From = from, To = to };
                    _reports.Add(report);
                    Json(context, 201, ReportJson(report, request));
                }
            }
            else
            {
                Json(context, 404, "{\"message\":\"not found\"}");
            }
        }

        /// <summary>The seller of the request's Hm-Client when Hm-Signature is the HMAC-SHA256 of the request; else null.</summary>
        private static string Seller(HttpListenerRequest request, string body)
        {
            var client = Rows("clients.csv").FirstOrDefault(c => c[0] == request.Headers["Hm-Client"]);
            if (client == null) return null;
            string message = request.HttpMethod + "\n" + request.Url.AbsoluteUri + "\n" + body + "\n" + request.Headers["Hm-Timestamp"];
            using (var hmac = new HMACSHA256(Encoding.UTF8.GetBytes(client[1])))
            {
                string signature = BitConverter.ToString(hmac.ComputeHash(Encoding.UTF8.GetBytes(message))).Replace("-", "").ToLower();
                return signature == request.Headers["Hm-Signature"] ? client[2] : null;
            }
        }

        private string ReportJson(Report report, HttpListenerRequest request)
        {
            string url = "http://" + request.Url.Authority + Prefix + "report_files/" + report.Seller + "/report_" + report.Type + "_gmu_" + report.Id + ".csv";
            return "{\"id_report\":" + report.Id + ",\"status\":\"" + report.Status + "\",\"date_requested\":\"" + report.DateRequested
                   + "\",\"url\":\"" + url + "\",\"params\":[{\"name\":\"period\",\"value\":\"" + report.From + " - " + report.To + "\"}]}";
        }

        /// <summary>The header and the bookings created from <paramref name="from"/> to <paramref name="to"/>.</summary>
        private static string Bookings(string from, string to)
        {
            DateTime fromTime, toTime, created;
            TryTime(from, out fromTime);
            TryTime(to, out toTime);
            var lines = File.ReadLines(Path.Combine(WebServer.DataFolder, "Kaufland", "bookings.csv")).ToList();
            return string.Join("\n", lines.Take(1).Concat(lines.Skip(1).Where(l => TryTime(l.Split(';')[1], out created) && created >= fromTime && created <= toTime)));
        }

        private static bool TryTime(string text, out DateTime time)
        {
            return DateTime.TryParseExact(text, TimeFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, out time);
        }

        private static void Json(HttpListenerContext context, int status, string json)
        {
            WebServer.Respond(context, status, "application/json", json);
        }

        private static IEnumerable<string[]> Rows(string file)
        {
            return File.ReadLines(Path.Combine(WebServer.DataFolder, "Kaufland", file)).Skip(1).Where(l => l.Trim() != "").Select(l => l.Split(';'));
        }
    }
}
