// Stand-in for DATEV's online API as the DCO client (003) calls it: the token endpoint of the sign-in
// (login.datev.de/openid, reached by the Datev.Cloud.Authentication stand-in), /userinfo and accounting:clients,
// accounting:documents and accounting:dtvf-files (api.datev.de). It is not DATEV: apps, users, clients and their
// document types come from Data/Datev/Datev.json; tokens and DTVF jobs live in memory while the server runs.
// An uploaded DTVF file is checked at once (EXTF header, consultant and client number, field count of every
// row); its job then has status 2 (verarbeitet) or 3 (abgelehnt) and protocol entries telling why.
// Errors answer with DATEV's JSON error body (error, error_description, request_id).
// Paths under /datev/: openid/token, userinfo, accounting/v1/clients[/{id}/document-types | /{id}/documents/{guid}
// | /{id}/dtvf-files[/{jobid}[/protocol-entries]]].
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace WebStandIn
{
    /// <summary>
    /// Routes each request under the prefix: the token endpoint is reached without a bearer token,
    /// and every other path needs a token issued by Token, whose stored user decides which clients
    /// the caller may see or use. Client paths are then dispatched by segment count, segment name
    /// and HTTP method. Uploads are parsed by ReadMultipart and DTVF lines are split by Fields. A
    /// DTVF upload's job is kept in _jobs so that later GETs can report its status and protocol
    /// entries.
    /// </summary>
    public class DatevHandler : IApiHandler
    {
        private static readonly Encoding Latin1 = Encoding.GetEncoding(28591);
        private readonly JObject _data = JObject.Parse(File.ReadAllText(Path.Combine(WebServer.DataFolder, "Datev", "Datev.json")));
        private readonly ConcurrentDictionary<string, JObject> _tokens = new ConcurrentDictionary<string, JObject>();
        private readonly ConcurrentDictionary<string, JObject> _jobs = new ConcurrentDictionary<string, JObject>();

        public string Prefix => "/datev/";

        public void Handle(HttpListenerContext context, string path)
        {
            string method = context.Request.HttpMethod;
            if (path == "openid/token" && method == "POST")
            {
                Token(context);
                return;
            }
            string auth = context.Request.Headers["Authorization"] ?? "";
            if (!auth.StartsWith("Bearer ") || !_tokens.TryGetValue(auth.Substring(7), out JObject user))
            {
                Error(context, 401, "invalid_token", "Das Zugriffstoken fehlt oder ist ungültig.");
                return;
            }
            string[] parts = path.TrimEnd('/').Split('/');
            var permitted = user["clients"].Values<string>().ToList();
            if (path == "userinfo" && method == "GET")
            {
                WebServer.Json(context, 200, new JObject(user.Properties().Where(p => p.Name != "clients")));
                return;
            }
            if (parts.Length < 3 || string.Join("/", parts.Take(3)) != "accounting/v1/clients")
            {
                Error(context, 404, "not_found", "Unbekannter Pfad: " + path);
                return;
            }
            if (parts.Length == 3 && method == "GET")
            {
                WebServer.Json(context, 200, new JArray(_data["clients"].Where(c => permitted.Contains((string)c["id"])).Select(ClientInfo)));
                return;
            }
            var client = (JObject)_data["clients"].FirstOrDefault(c => (string)c["id"] == parts[3]);
            if (client == null)
                Error(context, 404, "client_not_found", $"Mandant {parts[3]} nicht gefunden.");
            else if (!permitted.Contains(parts[3]))
                Error(context, 403, "insufficient_permissions", $"Keine Berechtigung für Mandant {parts[3]}.");
            else if (parts.Length == 5 && parts[4] == "document-types" && method == "GET")
                WebServer.Json(context, 200, client["document_types"]);
            else if (parts.Length == 6 && parts[4] == "documents" && method == "PUT")
                PutDocument(context, client, parts[5]);
            else if (parts.Length == 5 && parts[4] == "dtvf-files" && method == "POST")
                PostDtvfFile(context, client);
            else if (parts.Length >= 6 && parts[4] == "dtvf-files" && method == "GET")
            {
                if (!_jobs.TryGetValue(parts[5], out JObject job) || (string)job["client"] != parts[3])
                    Error(context, 404, "job_not_found", $"Job {parts[5]} nicht gefunden.");
                else if (parts.Length == 6)
                    WebServer.Json(context, 200, new JObject { ["jobid"] = job["jobid"], ["status"] = job["status"] });
                else if (parts.Length == 7 && parts[6] == "protocol-entries")
                    WebServer.Json(context, 200, job["protocol"]);
                else
                    Error(context, 404, "not_found", "Unbekannter Pfad: " + path);
            }
            else
                Error(context, 404, "not_found", "Unbekannter Pfad: " + path);
        }

        private static JObject ClientInfo(JToken client)
        {
            return new JObject { ["client_number"] = client["client_number"], ["consultant_number"] = client["consultant_number"], ["id"] = client["id"], ["name"] = client["name"] };
        }

        /// <summary>The sign-in's token endpoint: grant type client_credentials for an app of the data file.</summary>
        private void Token(HttpListenerContext context)
        {
            var form = WebServer.ReadBody(context.Request).Split('&').Select(p => p.Split(new[] { '=' }, 2))
                .ToDictionary(p => Uri.UnescapeDataString(p[0].Replace('+', ' ')), p => p.Length > 1 ? Uri.UnescapeDataString(p[1].Replace('+', ' ')) : "");
            form.TryGetValue("client_id", out string clientId);
            form.TryGetValue("client_secret", out string secret);
            var app = _data["apps"].FirstOrDefault(a => (string)a["client_id"] == clientId);
            if (!form.TryGetValue("grant_type", out string grantType) || grantType != "client_credentials")
                Error(context, 400, "unsupported_grant_type", "Nur der Grant-Type client_credentials wird unterstützt.");
            else if (app == null || (string)app["client_secret"] != secret)
                Error(context, 401, "invalid_client", "Client-ID oder Client-Secret ist falsch.");
            else
            {
                // Unlike a real OAuth server, this stub never expires or removes a token in
                // _tokens, although the answer says expires_in 900. The refresh_token is a fresh
                // GUID that is never stored, and only client_credentials is accepted, so the token
                // cannot be refreshed.
                string token = Guid.NewGuid().ToString("N");
                _tokens[token] = (JObject)_data["users"].First(u => (string)u["sub"] == (string)app["user"]);
                form.TryGetValue("scope", out string scope);
                WebServer.Json(context, 200, new JObject { ["access_token"] = token, ["token_type"] = "Bearer", ["expires_in"] = 900, ["refresh_token"] = Guid.NewGuid().ToString("N"), ["scope"] = scope });
            }
        }

        private void PutDocument(HttpListenerContext context, JObject client, string documentId)
        {
            var parts = ReadMultipart(context.Request);
            JObject metadata = parts.TryGetValue("metadata", out var meta) ? JObject.Parse(Encoding.UTF8.GetString(meta.Content)) : new JObject();
            string documentType = (string)metadata["document_type"];
            if (!Guid.TryParse(documentId, out Guid _))
                Error(context, 400, "invalid_request", $"Die Dokument-ID {documentId} ist keine GUID.");
            else if (!parts.TryGetValue("file", out var file) || !Latin1.GetString(file.Content).StartsWith("%PDF-"))
                Error(context, 415, "unsupported_media_type", "Die Anfrage enthält kein PDF-Dokument (Teil \"file\").");
            else if (documentType != null && !client["document_types"].Any(t => (string)t["name"] == documentType))
                Error(context, 400, "invalid_document_type", $"Die Belegart {documentType} gibt es für Mandant {client["id"]} nicht.");
            else
            {
                var fileInfo = new JObject { ["id"] = Guid.NewGuid().ToString(), ["name"] = file.FileName, ["size"] = file.Content.Length, ["upload_date"] = DateTime.UtcNow, ["media_type"] = "application/pdf" };
                WebServer.Json(context, 200, new JObject { ["id"] = documentId, ["files"] = new JArray(fileInfo), ["document_type"] = documentType, ["note"] = metadata["note"] });
            }
        }

        private void PostDtvfFile(HttpListenerContext context, JObject client)
        {
            var parts = ReadMultipart(context.Request);
            if (!parts.TryGetValue("file", out var file) || file.Content.Length == 0)
            {
                Error(context, 400, "invalid_request", "Die Anfrage enthält keine Datei (Teil \"file\").");
                return;
            }
            if (!file.FileName.EndsWith(".csv", StringComparison.OrdinalIgnoreCase))
            {
                Error(context, 415, "unsupported_media_type", $"{file.FileName}: nur CSV-Dateien im DATEV-Format werden angenommen.");
                return;
            }
            var lines = Encoding.GetEncoding(1252).GetString(file.Content).Split(new[] { "\r\n", "\n" }, StringSplitOptions.RemoveEmptyEntries);
            var header = lines.Length > 0 ? Fields(lines[0]) : new string[0];
            var protocol = new JArray();
            void Entry(string type, string where, string text) =>
                protocol.Add(new JObject { ["time"] = DateTime.UtcNow, ["text"] = text, ["type"] = type, ["context"] = where, ["filename"] = file.FileName });
            if (header.Length < 12 || header[0] != "EXTF")
                Entry("error", "Kopfzeile", "Die Datei hat keinen Kopf im DATEV-Format (Kennzeichen EXTF).");
            else if (header[10] != (string)client["consultant_number"] || header[11] != (string)client["client_number"])
                Entry("error", "Kopfzeile", $"Berater {header[10]} / Mandant {header[11]} der Datei passen nicht zum Mandanten {client["id"]}.");
            int fieldCount = lines.Length > 1 ? Fields(lines[1]).Length : 0;
            for (int i = 2; i < lines.Length; i++)
                if (Fields(lines[i]).Length != fieldCount)
                    Entry("error", "Zeile " + (i + 1), $"Die Zeile hat {Fields(lines[i]).Length} statt {fieldCount} Felder.");
            int records = Math.Max(0, lines.Length - 2);
            bool failed = protocol.Count > 0;
            Entry("info", "Datei", failed ? "Die Datei wurde nicht übernommen." : $"{records} Datensätze übernommen.");
            var job = new JObject
            {
                ["id"] = Guid.NewGuid().ToString(), ["jobid"] = Guid.NewGuid().ToString(), ["upload_date"] = DateTime.UtcNow, ["name"] = file.FileName,
                ["category"] = header.Length > 3 ? header[3] : "", ["record_count"] = records, ["size"] = file.Content.Length,
                ["status"] = failed ? 3 : 2, ["client"] = client["id"], ["protocol"] = protocol
            };
            _jobs[(string)job["jobid"]] = job;
            WebServer.Json(context, 201, new JObject(job.Properties().Where(p => p.Name != "status" && p.Name != "client" && p.Name != "protocol")));
        }

        /// <summary>The fields of one CSV line (";" outside quotes), quotes removed.</summary>
        private static string[] Fields(string line)
        {
            return Regex.Split(line, ";(?=(?:[^\"]*\"[^\"]*\")*[^\"]*$)").Select(f => f.Trim('"')).ToArray();
        }

        /// <summary>The parts of a multipart/form-data body by name: file name and content.</summary>
        private static Dictionary<string, (string FileName, byte[] Content)> ReadMultipart(HttpListenerRequest request)
        {
            var parts = new Dictionary<string, (string FileName, byte[] Content)>();
            string boundary = Regex.Match(request.ContentType ?? "", "boundary=\"?([^\";]+)").Groups[1].Value;
            if (boundary.Length == 0)
                return parts;
            string body;
            using (var buffer = new MemoryStream())
            {
                request.InputStream.CopyTo(buffer);
                body = Latin1.GetString(buffer.ToArray());
            }
            foreach (string section in body.Split(new[] { "--" + boundary }, StringSplitOptions.None))
            {
                int split = section.IndexOf("\r\n\r\n", StringComparison.Ordinal);
                if (split < 0)
                    continue;
                string headers = section.Substring(0, split);
                string content = section.Substring(split + 4);
                if (content.EndsWith("\r\n"))
                    content = content.Substring(0, content.Length - 2);
                parts[Regex.Match(headers, "[;\\s]name=\"?([^\";\\r\\n]+)").Groups[1].Value] =
                    (Regex.Match(headers, "filename=\"?([^\";\\r\\n]+)").Groups[1].Value, Latin1.GetBytes(content));
            }
            return parts;
        }

        private static void Error(HttpListenerContext context, int status, string error, string description)
        {
            WebServer.Json(context, status, new JObject { ["error"] = error, ["error_description"] = description, ["request_id"] = Guid.NewGuid().ToString() });
        }
    }
}
