// Stand-in for the EmbedIO web server (namespace Unosquare.Labs.EmbedIO), which no registry serves here.
// It is not that library: a small static-file server on one HttpListener with only the members the fuzzy
// reports (024) call: WebServer.Create(urlPrefix), WithVirtualPaths(paths, defaultDocument), RunAsync()
// and Dispose(). A request path is served from the folder of the longest virtual path it starts with; a
// folder answers with its default document.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Threading;
using System.Threading.Tasks;

namespace Unosquare.Labs.EmbedIO
{
	public class WebServer : IDisposable
	{
		private readonly HttpListener _listener = new HttpListener();
		private readonly Dictionary<string, string> _virtualPaths = new Dictionary<string, string>();
		private string _defaultDocument = "index.html";

		public static WebServer Create(string urlPrefix)
		{
			var server = new WebServer();
			server._listener.Prefixes.Add(urlPrefix.EndsWith("/") ? urlPrefix : urlPrefix + "/");
			return server;
		}

		/// <summary>Maps each URL path ("/", "/css" ...) to a folder; paths with "\" work on any system.</summary>
		public WebServer WithVirtualPaths(Dictionary<string, string> virtualPaths, string defaultDocument)
		{
			foreach (var path in virtualPaths)
				_virtualPaths["/" + path.Key.Trim('/')] = path.Value.Replace('\\', Path.DirectorySeparatorChar);
			_defaultDocument = defaultDocument;
			return this;
		}

		/// <summary>Starts listening at once and answers requests until Dispose.</summary>
		public Task RunAsync()
		{
			_listener.Start();
			return Task.Run(() =>
			{
				while (_listener.IsListening)
				{
					HttpListenerContext context;
					try
					{
						context = _listener.GetContext();
					}
					catch (Exception ex) when (ex is HttpListenerException || ex is ObjectDisposedException || ex is InvalidOperationException)
					{
						break;
					}
					ThreadPool.QueueUserWorkItem(_ => Answer(context));
				}
			});
		}

		private void Answer(HttpListenerContext context)
		{
			try
			{
				string path = Uri.UnescapeDataString(context.Request.Url.AbsolutePath);
				string key = _virtualPaths.Keys.Where(k => k == "/" || path == k || path.StartsWith(k + "/")).OrderByDescending(k => k.Length).FirstOrDefault();
				string file = key == null ? null : Path.Combine(_virtualPaths[key], path.Substring(key.Length).TrimStart('/').Replace('/', Path.DirectorySeparatorChar));
				if (file != null && Directory.Exists(file))
					file = Path.Combine(file, _defaultDocument);
				if (file == null || !File.Exists(file))
				{
					context.Response.StatusCode = 404;
					return;
				}
				byte[] content = File.ReadAllBytes(file);
				context.Response.ContentType = ContentType(Path.GetExtension(file));
				context.Response.ContentLength64 = content.Length;
				context.Response.OutputStream.Write(content, 0, content.Length);
			}
			finally
			{
				context.Response.Close();
			}
		}

		private static string ContentType(string extension)
		{
			switch (extension.ToLowerInvariant())
			{
				case ".html":
				case ".htm": return "text/html; charset=utf-8";
				case ".css": return "text/css";
				case ".js": return "application/javascript";
				case ".svg": return "image/svg+xml";
				case ".png": return "image/png";
				default: return "application/octet-stream";
			}
		}

		public void Dispose()
		{
			_listener.Close();
		}
	}
}
