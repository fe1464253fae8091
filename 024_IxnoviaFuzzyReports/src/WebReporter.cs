/*
 * Serves reports from an embedded EmbedIO server on localhost. The constructor prepares a reports
 * folder under the system temp path and starts the server. Each CreateReport overload renders a
 * Razor template from the Templates folder with a model, writes the result there as a new .html
 * file and returns its URL under temp/. Dispose stops the server.
 */
using RazorEngine;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Unosquare.Labs.EmbedIO;

namespace Ixnovia.Fuzzy.Reports
{
	public class WebReporter : IDisposable
	{
		private WebServer _Server;
		private string _TempPath;
		private Boolean _IsRunning;
		private string _UrlBase;

		/// <summary>
		/// The port only goes into the URL base, so 8080 gives a base ending in ':8080/'. The
		/// server is started before the constructor returns.
		/// </summary>
		public WebReporter(int port)
		{
			// Only the reports' own folder is served under /temp, not the whole temp folder.
			_TempPath = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "IxnoviaFuzzyReports")).FullName;
			_IsRunning = false;
			_UrlBase = String.Format("http://localhost:{0}/", port);
			StartServer();
		}

		private void StartServer()
		{

			// Maps URL prefixes to folders on disk, with index.html as the default document; /temp
			// points at the folder that CreateReport writes to, which is why the returned URLs use
			// temp/.
			var paths = new Dictionary<String, string>()
			{
				["/"] = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StaticRoot"),
				["/scripts"] = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StaticRoot\\scripts"),
				["/css"] = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StaticRoot\\css"),
				["/temp"] = _TempPath
			};

			_Server = WebServer.Create(_UrlBase)
				.WithVirtualPaths(paths, "index.html");

			// RunAsync is not awaited, so serving goes on in the background; _IsRunning is set
			// only after this call, and Dispose checks it.
			_Server.RunAsync();
			_IsRunning = true;
		}

		public string CreateReport(List<Explanation> explanations, Regulator reg, Dictionary<string, Variable> inputValues)
		{
			string templatesPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates");
			string template = File.ReadAllText(Path.Combine(templatesPath, "Regulator.html"));
			RegulatorModel model = new RegulatorModel { Explanations = explanations, InputValues = inputValues, Regulator = reg };
			string result = Razor.Parse(template, model, "regulator");
			// A fresh temp file name with .tmp swapped for .html gives a unique name inside the
			// reports folder, and only that name goes into the URL.
			string outputFile = Path.Combine(_TempPath, Path.GetFileName(Path.GetTempFileName()).Replace(".tmp", ".html"));
			File.WriteAllText(outputFile, result);

			string url = Path.GetFileName(outputFile);

			return _UrlBase + "temp/" + url;
		}
		/// <summary>
		/// Plots a point set with no marker line, so CurrentX stays null.
		/// </summary>
		public string CreateReport(PointSet ps)
		{
			string templatesPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates");
			string template = File.ReadAllText(Path.Combine(templatesPath, "FuzzySet.html"));
			FuzzySetModel model = new FuzzySetModel
			{
				Name = ps.Name,
				Xs = string.Join(",", ps.Points.Select(point => point.X.ToString(System.Globalization.CultureInfo.InvariantCulture)).ToArray()),
				Ys = string.Join(",", ps.Points.Select(point => point.Y.ToString(System.Globalization.CultureInfo.InvariantCulture)).ToArray())
			};
			string result = Razor.Parse(template, model, "fuzzySet");
			string outputFile = Path.Combine(_TempPath, Path.GetFileName(Path.GetTempFileName()).Replace(".tmp", ".html"));
			File.WriteAllText(outputFile, result);

			string url = Path.GetFileName(outputFile);
			return _UrlBase + "temp/" + url;
		}
		/// <summary>
		/// Adds the current value, formatted in invariant culture so it keeps a dot decimal.
		/// </summary>
		public string CreateReport(FuzzySet fs, Double currentValue)
		{
			string templatesPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates");
			string template = File.ReadAllText(Path.Combine(templatesPath, "FuzzySetWithLine.html"));
			FuzzySetModel model = new FuzzySetModel
			{
				Name = fs.Name,
				Xs = string.Join(",", fs.Points.Select(point => point.X.ToString(System.Globalization.CultureInfo.InvariantCulture)).ToArray()),
				Ys = string.Join(",", fs.Points.Select(point => point.Y.ToString(System.Globalization.CultureInfo.InvariantCulture)).ToArray()),
				CurrentX = currentValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
			};
			string result = Razor.Parse(template, model, "fuzzySetWithValue");
			string outputFile = Path.Combine(_TempPath, Path.GetFileName(Path.GetTempFileName()).Replace(".tmp", ".html"));
			File.WriteAllText(outputFile, result);

			string url = Path.GetFileName(outputFile);
			return _UrlBase + "temp/" + url;
		}

		#region IDisposable Support
		private bool disposedValue = false; // To detect redundant calls

		/// <summary>
		/// disposedValue turns repeated calls into no-ops, and the server is disposed only if
		/// StartServer has started it.
		/// </summary>
		protected virtual void Dispose(bool disposing)
		{
			if (!disposedValue)
			{
				if (disposing)
				{
					if (_IsRunning)
						_Server.Dispose();
				}
				disposedValue = true;
			}
		}

		public void Dispose()
		{
			Dispose(true);
		}
		#endregion
	}
}
