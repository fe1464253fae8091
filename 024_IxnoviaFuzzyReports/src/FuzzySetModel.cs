/*
 * Carries a named set's X values, Y values and current X as strings.
 */
namespace Ixnovia.Fuzzy.Reports
{
	public class FuzzySetModel
	{
		public string Name { get; set; }
		public string Xs { get; set; }
		public string Ys { get; set; }
		public string CurrentX { get; set; }
	}
}
