/*
 * Renders explanations as text lines, indented two spaces per Level, so Level 2 gets four spaces,
 * with values to four decimals.
 */
using System;
using System.Collections.Generic;
using System.Text;

namespace Ixnovia.Fuzzy.Reports
{
	public class StringReporter
	{
		public StringReporter()
		{
		}

		public string Report(List<Explanation> explanations)
		{
			StringBuilder sb = new StringBuilder();
			foreach (Explanation explanation in explanations)
				sb.AppendLine(new string(' ', explanation.Level * 2) + explanation.Type + " ==> " + explanation.Value.ToString("0.0000") + "  (" + explanation.Name + ")");
			return sb.ToString();
		}
	}
}
