/*
 * Builds one fuzzy regulator with two rules over Temperatur and Feuchte and explains it for the
 * inputs 5 and 30. Three reporters run on that explanation: StringReporter writes indented text,
 * WebReporter serves pages over HTTP on a free local port, and HtmlReporter writes a page to the
 * temp folder. The expected numbers trace the rule evaluation from the input values up to the
 * regulator's result.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using Ixnovia.Fuzzy;
using Ixnovia.Fuzzy.Reports;
using Xunit;

namespace CsTests
{
	/// <summary>024 FuzzyReports on a two-input regulator (Temperatur, Feuchte) with an AND rule and an OR/NOT rule.</summary>
	public class P024_FuzzyReportsTests
	{
		/// <summary>
		/// Reads the arguments in pairs as x then y, so the count must be even.
		/// </summary>
		private static List<SupportingPoint> Points(params double[] xy)
		{
			var points = new List<SupportingPoint>();
			for (int i = 0; i < xy.Length; i += 2)
				points.Add(new SupportingPoint(xy[i], xy[i + 1]));
			return points;
		}

		/// <summary>
		/// Shared by the regulator and by the WebReporter test, which renders this set on its own.
		/// </summary>
		private static readonly FuzzySet Kalt = new FuzzySet("kalt", "Temperatur", Points(-10, 0, 0, 1, 20, 0));

		private static Regulator CreateRegulator()
		{
			FuzzySet warm = new FuzzySet("warm", "Temperatur", Points(0, 0, 20, 1, 40, 0));
			FuzzySet trocken = new FuzzySet("trocken", "Feuchte", Points(-1, 0, 0, 1, 50, 0));
			return new Regulator(new List<Implication>
			{
				new Implication("R1", new AndTerm(new FuzzySetTerm(Kalt), new FuzzySetTerm(trocken)), new PointSet("hoch", Points(50, 0, 75, 1, 100, 0))),
				new Implication("R2", new OrTerm(new FuzzySetTerm(warm), new NotTerm(new FuzzySetTerm(trocken))), new PointSet("niedrig", Points(0, 0, 25, 1, 50, 0)))
			}, new List<Variable> { new Variable("Temperatur", "", 0), new Variable("Feuchte", "", 0) });
		}

		/// <summary>
		/// Every explanation uses these values, 5 and 30, while the regulator's own Variables start
		/// at 0.
		/// </summary>
		private static readonly Dictionary<string, Variable> Inputs = new Dictionary<string, Variable>
		{
			["Temperatur"] = new Variable("Temperatur", "", 5),
			["Feuchte"] = new Variable("Feuchte", "", 30)
		};

		/// <summary>
		/// Binding port 0 lets the system pick a free port. The test reads the port and releases
		/// the listener before WebReporter binds it.
		/// </summary>
		private static int FreePort()
		{
			var listener = new TcpListener(IPAddress.Loopback, 0);
			listener.Start();
			int port = ((IPEndPoint)listener.LocalEndpoint).Port;
			listener.Stop();
			return port;
		}

		[Fact]
		public void StringReporter_IndentsEachStepByLevel()
		{
			string report = new StringReporter().Report(CreateRegulator().Explain(Inputs));
			// Kalt at 5 is 1 − 5/20 = 0.75, and trocken at 30 is 1 − 30/50 = 0.4, so AND takes the
			// minimum, 0.4. Warm at 5 is 5/20 = 0.25, and NOT trocken is 1 − 0.4 = 0.6, so OR
			// takes the maximum, 0.6. Each level is indented two blanks deeper than its parent.
			Assert.Equal(new[]
			{
				"REG ==> 46,6216  ()",
				"  IMPL ==> 0,4000  (R1)",
				"    AND ==> 0,4000  ((kalt UND trocken))",
				"      FS ==> 0,7500  (kalt)",
				"        VAR ==> 5,0000  (Temperatur)",
				"      FS ==> 0,4000  (trocken)",
				"        VAR ==> 30,0000  (Feuchte)",
				"  IMPL ==> 0,6000  (R2)",
				"    OR ==> 0,6000  ((warm ODER NICHT trocken))",
				"      FS ==> 0,2500  (warm)",
				"        VAR ==> 5,0000  (Temperatur)",
				"      NOT ==> 0,6000  (NICHT trocken)",
				"        FS ==> 0,4000  (trocken)",
				"          VAR ==> 30,0000  (Feuchte)"
			}, report.Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries));
		}

		[Fact]
		public void WebReporter_ServesRenderedFuzzySetReportsUntilDisposed()
		{
			int port = FreePort();
			var client = new WebClient { Encoding = System.Text.Encoding.UTF8 };
			using (var reporter = new WebReporter(port))
			{
				string url = reporter.CreateReport(Kalt);
				Assert.StartsWith("http://localhost:" + port + "/temp/", url);
				string page = client.DownloadString(url);
				// The SVG negates y, so membership 1 at x 0 is drawn at -1. The viewBox runs from
				// x -10 over a width of 30, and from y -1.05 over a height of 1.1, leaving a
				// margin around 0..1.
				Assert.Contains("<polyline points=\"-10,-0 0,-1 20,-0\"", page);
				Assert.Contains("viewBox=\"-10 -1.05 30 1.1\"", page);
				// The overload with a value adds a vertical line at x 5.5.
				page = client.DownloadString(reporter.CreateReport(Kalt, 5.5));
				Assert.Contains("<line x1=\"5.5\"", page);
				Assert.Contains("Fuzzy-Berichte", client.DownloadString("http://localhost:" + port + "/"));
				string other = Path.GetTempFileName();
				File.WriteAllText(other, "fremd");
				// A name that doesn't exist answers 404. So does an existing temp file the
				// reporter did not create.
				foreach (string missing in new[] { "fehlt.html", Path.GetFileName(other) })
					Assert.Equal(HttpStatusCode.NotFound, ((HttpWebResponse)Assert.Throws<WebException>(() => client.DownloadString("http://localhost:" + port + "/temp/" + missing)).Response).StatusCode);
				File.Delete(other);
			}
			// After Dispose, nothing answers on the port, so the request fails.
			Assert.Throws<WebException>(() => client.DownloadString("http://localhost:" + port + "/"));
		}

		[Fact]
		public void WebReporter_RegulatorReportShowsStepsAndAccumulatedSet()
		{
			Regulator reg = CreateRegulator();
			using (var reporter = new WebReporter(FreePort()))
			{
				string page = new WebClient { Encoding = System.Text.Encoding.UTF8 }.DownloadString(reporter.CreateReport(reg.Explain(Inputs), reg, Inputs));
				Assert.Contains("<td>46,6216</td>", page);
				Assert.Contains("<td>(warm ODER NICHT trocken)</td>", page);
				// the maximum of "niedrig" clipped at 0.6 and "hoch" clipped at 0.4, with the result marked
				Assert.Contains("points=\"0,-0 15,-0.6 25,-0.6 35,-0.6 50,-0 60,-0.4 75,-0.4 90,-0.4 100,-0\"", page);
				// The marker sits at the unrounded result. "niedrig" clipped at 0.6 has area 21
				// around 25, and "hoch" clipped at 0.4 has area 16 around 75. (21 × 25 + 16 × 75)
				// / 37 = 1725 / 37 = 46.6216….
				Assert.Contains("<line x1=\"46.6216216216216\"", page);
			}
		}

		[Fact]
		public void HtmlReporter_WritesPageWithTreeAndCharts()
		{
			Regulator reg = CreateRegulator();
			string[] before = Directory.GetFiles(Path.GetTempPath(), "*.html");
			try
			{
				new HtmlReporter().ShowReport(reg.Explain(Inputs), reg, Inputs);
			}
			catch (Win32Exception)
			{
				// no program here opens .html files; the page is written before
			}
			string page = File.ReadAllText(Directory.GetFiles(Path.GetTempPath(), "*.html").Except(before).Single());
			// Tree rows carry an id and a parent id: the FS row for trocken, id 2005, hangs under
			// 2004. Carriage returns are removed, so the check holds with either line ending.
			Assert.Contains("<tr data-tt-id=\"2005\" data-tt-parent-id=\"2004\">\n<td>FS = 0,4000</td><td>trocken</td>", page.Replace("\r", ""));
			// The chart data for trocken lists the x values -1, 0 and 50 with memberships 0, 1 and
			// 0.
			Assert.Contains("['x', -1, 0, 50],\n['data1', 0, 1, 0]", page.Replace("\r", ""));
			// The Feuchte input 30 appears as the chart's marked value.
			Assert.Contains("{value: 30}", page);
		}
	}
}
