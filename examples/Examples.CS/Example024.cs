/*
 * Builds a fuzzy regulator with three input sets and two rules, then explains the result for the
 * temperature and humidity given on the command line. The explanation is printed as text and also
 * published by a web reporter on the given port, or 8090 by default. The reporter stays alive
 * until Enter is pressed and is disposed when the using block ends.
 */
using System;
using System.Collections.Generic;
using Ixnovia.Fuzzy;
using Ixnovia.Fuzzy.Reports;

namespace Examples
{
	/// <summary>024 FuzzyReports: explains a small fan regulator (Temperatur and Feuchte to Lüfterstufe) for the
	/// inputs on the command line, prints the string report and serves the web report until Enter.
	/// Aufruf: Examples.CS.exe 024 &lt;Temperatur&gt; &lt;Feuchte&gt; [Port]</summary>
	public static class Example024
	{
		public static int Run(string[] args)
		{
			if (args.Length < 2)
			{
				Console.Error.WriteLine("Aufruf: Examples.CS.exe 024 <Temperatur> <Feuchte> [Port]");
				return 2;
			}
			Regulator reg = CreateRegulator();
			// The dictionary keys must equal the variable names that the fuzzy sets refer to
			// ("Temperatur", "Feuchte") for the inputs to apply.
			var inputs = new Dictionary<string, Variable>
			{
				["Temperatur"] = new Variable("Temperatur", "Temperatur in °C", double.Parse(args[0])),
				["Feuchte"] = new Variable("Feuchte", "relative Luftfeuchte in %", double.Parse(args[1]))
			};
			List<Explanation> explanations = reg.Explain(inputs);
			Console.Write(new StringReporter().Report(explanations));
			// The using block disposes the reporter after Enter, so the report stays reachable
			// only while the program waits.
			using (var reporter = new WebReporter(args.Length > 2 ? int.Parse(args[2]) : 8090))
			{
				Console.WriteLine("Bericht: " + reporter.CreateReport(explanations, reg, inputs));
				Console.WriteLine("Enter beendet den Server.");
				Console.ReadLine();
			}
			return 0;
		}

		private static Regulator CreateRegulator()
		{
			// The point lists are x,y pairs: "kalt" rises from 0 at -10 to 1 at 0 and falls back
			// to 0 at 20.
			FuzzySet kalt = new FuzzySet("kalt", "Temperatur", Points(-10, 0, 0, 1, 20, 0));
			FuzzySet warm = new FuzzySet("warm", "Temperatur", Points(0, 0, 20, 1, 40, 0));
			FuzzySet trocken = new FuzzySet("trocken", "Feuchte", Points(-1, 0, 0, 1, 50, 0));
			var implications = new List<Implication>
			{
				new Implication("R1", new AndTerm(new FuzzySetTerm(kalt), new FuzzySetTerm(trocken)), new PointSet("hoch", Points(50, 0, 75, 1, 100, 0))),
				new Implication("R2", new OrTerm(new FuzzySetTerm(warm), new NotTerm(new FuzzySetTerm(trocken))), new PointSet("niedrig", Points(0, 0, 25, 1, 50, 0)))
			};
			// The regulator's variables start at 0; the actual values come from the inputs passed
			// to Explain.
			return new Regulator(implications, new List<Variable> { new Variable("Temperatur", "Temperatur in °C", 0), new Variable("Feuchte", "relative Luftfeuchte in %", 0) });
		}

		/// <summary>
		/// Reads the numbers two at a time, so Points(0, 0, 20, 1) gives the points (0,0) and
		/// (20,1).
		/// </summary>
		private static List<SupportingPoint> Points(params double[] xy)
		{
			var points = new List<SupportingPoint>();
			for (int i = 0; i < xy.Length; i += 2)
				points.Add(new SupportingPoint(xy[i], xy[i + 1]));
			return points;
		}
	}
}
