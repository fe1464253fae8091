// Stand-in for the web services the libraries call (PayPal SOAP, Pixi SOAP, PlentyMarkets REST, eBay,
// Klarna, Kaufland, DATEV). It is not any of those services: one HttpListener on 127.0.0.1 hands each
// request to the handler (IApiHandler) whose path prefix it starts with; every handler answers from the
// data files in Data/ beside it, computed from the request.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace WebStandIn
{
    /// <summary>One API of the stand-in, under its own path prefix (e.g. "/klarna/").</summary>
    public interface IApiHandler
    {
        string Prefix { get; }

        /// <summary>Answers one request; <paramref name="path"/> is the request path after the prefix.</summary>
        void Handle(HttpListenerContext context, string path);
    }

    public sealed class WebServer : IDisposable
    {
        private readonly HttpListener _listener = new HttpListener();
        private readonly List<IApiHandler> _handlers;

        public int Port { get; }

        /// <summary>http://127.0.0.1:port/ (ends with a slash).</summary>
        public string BaseAddress => "http://127.0.0.1:" + Port + "/";

        /// <summary>The folder of the data files (Data/ beside the assembly; its code base, as test runners shadow-copy it).</summary>
        public static string DataFolder => Path.Combine(Path.GetDirectoryName(new Uri(typeof(WebServer).Assembly.CodeBase).LocalPath), "Data");

        private WebServer(int port)
        {
            Port = port;
            _handlers = typeof(WebServer).Assembly.GetTypes()
                .Where(t => typeof(IApiHandler).IsAssignableFrom(t) && !t.IsInterface && !t.IsAbstract)
                .Select(t => (IApiHandler)Activator.CreateInstance(t))
                .OrderByDescending(h => h.Prefix.Length).ToList();
            _listener.Prefixes.Add(BaseAddress);
        }

        /// <summary>Starts the stand-in on 127.0.0.1 at the given port (0: a free one).</summary>
        public static WebServer Start(int port = 0)
        {
            var server = new WebServer(port == 0 ? FreePort() : port);
            server._listener.Start();
            new Thread(server.Listen) { IsBackground = true, Name = "WebStandIn" }.Start();
            return server;
        }

        public static int FreePort()
        {
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            return port;
        }

        private void Listen()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext context;
                try { context = _listener.GetContext(); }
                catch (Exception) { return; }
                ThreadPool.QueueUserWorkItem(_ => Dispatch(context));
            }
        }

        private void Dispatch(HttpListenerContext context)
        {
            string path = context.Request.Url.AbsolutePath;
            try
            {
                var handler = _handlers.FirstOrDefault(h => path.StartsWith(h.Prefix, StringComparison.OrdinalIgnoreCase)
                                                            || path + "/" == h.Prefix);
                if (handler == null)
                    Respond(context, 404, "text/plain", "no API under " + path);
                else
                    handler.Handle(context, path.Length > handler.Prefix.Length ? path.Substring(handler.Prefix.Length) : "");
            }
            catch (Exception ex)
            {
                try { Respond(context, 500, "text/plain", ex.ToString()); } catch (Exception) { }
            }
        }

        /// <summary>The request body as text (UTF-8 unless the request names another charset).</summary>
        public static string ReadBody(HttpListenerRequest request)
        {
            using (var reader = new StreamReader(request.InputStream, request.ContentEncoding ?? Encoding.UTF8))
                return reader.ReadToEnd();
        }

        public static void Respond(HttpListenerContext context, int status, string contentType, string body, Encoding encoding = null)
        {
            Respond(context, status, contentType + "; charset=" + (encoding ?? Encoding.UTF8).WebName, (encoding ?? Encoding.UTF8).GetBytes(body ?? ""));
        }

        public static void Json(HttpListenerContext context, int status, Newtonsoft.Json.Linq.JToken body)
        {
            Respond(context, status, "application/json", body.ToString(Newtonsoft.Json.Formatting.None));
        }

        /// <summary>"user:password" of a Basic Authorization header, or null when there is none.</summary>
        public static string BasicCredentials(HttpListenerRequest request)
        {
            string authorization = request.Headers["Authorization"] ?? "";
            if (!authorization.StartsWith("Basic ")) return null;
            try { return Encoding.UTF8.GetString(Convert.FromBase64String(authorization.Substring(6).Trim())); }
            catch (FormatException) { return null; }
        }

        public static void Respond(HttpListenerContext context, int status, string contentType, byte[] body)
        {
            var response = context.Response;
            response.StatusCode = status;
            response.ContentType = contentType;
            response.ContentLength64 = body.Length;
            response.OutputStream.Write(body, 0, body.Length);
            response.OutputStream.Close();
        }

        public void Dispose()
        {
            if (_listener.IsListening) _listener.Stop();
            _listener.Close();
        }
    }

    internal static class Program
    {
        /// <summary>WebStandIn.exe [port]: serves until the process is ended.</summary>
        private static void Main(string[] args)
        {
            using (var server = WebServer.Start(args.Length > 0 ? int.Parse(args[0]) : 0))
            {
                Console.WriteLine("Web-Stand-in hört auf " + server.BaseAddress);
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
