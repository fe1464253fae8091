/*
 * Bundles explanations, regulator and inputs as one template model; its helpers join a point set's
 * X or Y values with commas in invariant culture and throw on an empty set when trimming the last
 * separator.
 */
using System.Collections.Generic;

namespace Ixnovia.Fuzzy.Reports
{
	public class RegulatorModel
	{
		public List<Explanation> Explanations { get; set; }
		public Regulator Regulator { get; set; }
		public Dictionary<string, Variable> InputValues { get; set; }

		public string GetXPoints(PointSet ps)
		{
			string result = "";
			foreach (SupportingPoint point in ps.Points)
				result += point.X.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", ";
			return result.Substring(0, result.Length - 2);
		}
		public string GetYPoints(PointSet ps)
		{
			string result = "";
			foreach (SupportingPoint point in ps.Points)
				result += point.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", ";
			return result.Substring(0, result.Length - 2);
		}
	}
}
