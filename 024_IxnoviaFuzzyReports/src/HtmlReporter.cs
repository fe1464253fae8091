/*
 * Turns a list of explanations into an HTML page and opens it. ShowReport writes the page shell,
 * CreateTable adds one tree-table row per explanation, and CreateCharts adds one c3 chart script
 * per FS, IMPL or REG entry. Both helpers count entries in list order, so the div id from
 * CreateTable and the bindto selector from CreateCharts name the same chart. Table text comes from
 * the explanations, while chart data is recomputed from the Regulator and the input values.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Text;

namespace Ixnovia.Fuzzy.Reports
{
	public class HtmlReporter
	{
		public HtmlReporter()
		{
		}

		/// <summary>
		/// Builds the page in memory, writes it to a temporary .html file and passes that path to
		/// Process.Start. The treetable call and the chart scripts come after the table because
		/// inline scripts run as they are parsed, so their target elements must already exist.
		/// </summary>
		public void ShowReport(List<Explanation> explanations, Regulator reg, Dictionary<string, Variable> inputValues)
		{
			StringBuilder sb = new StringBuilder();
			sb.AppendLine(@"<!DOCTYPE html>
<html xmlns=""http://www.w3.org/1999/xhtml"">
<head>
<meta charset=""utf-8"" />
<style type=""text/css"">
.tg  {border-collapse:collapse;border-spacing:0;border-color:#ddd;}
.tg td{font-weight:normal;font-size:11px;font-family:Arial, Helvetica, sans-serif;padding:10px 5px;border-style:solid;border-width:1px;overflow:hidden;word-break:normal;border-color:#ccc;color:#333;background-color:#fff;vertical-align:top}
.tg th{font-weight:bold;font-size:11px;font-family:Arial, Helvetica, sans-serif;padding:10px 5px;border-style:solid;border-width:1px;overflow:hidden;word-break:normal;border-color:#ccc;color:#8a0808;background-color:#f5f5f5;vertical-align:top}
</style>    
<script type=""text/javascript"" src=""https://cdnjs.cloudflare.com/ajax/libs/d3/3.5.17/d3.min.js""></script>
<script type=""text/javascript"" src=""https://cdnjs.cloudflare.com/ajax/libs/c3/0.4.11/c3.min.js""></script>
<link href=""https://cdnjs.cloudflare.com/ajax/libs/c3/0.4.11/c3.min.css"" rel=""stylesheet"" type=""text/css"">
<script type=""text/javascript"" src=""https://cdnjs.cloudflare.com/ajax/libs/jquery/3.1.1/jquery.js""></script>
<script type=""text/javascript"" src=""https://cdnjs.cloudflare.com/ajax/libs/jquery-treetable/3.2.0/jquery.treetable.min.js""></script>
<link href=""https://cdnjs.cloudflare.com/ajax/libs/jquery-treetable/3.2.0/css/jquery.treetable.min.css"" rel=""stylesheet"" type=""text/css"">
<link href=""https://cdnjs.cloudflare.com/ajax/libs/jquery-treetable/3.2.0/css/jquery.treetable.theme.default.min.css"" rel=""stylesheet"" type=""text/css"">
<title></title>
</head>
<body>");
			sb.AppendLine(@"<table class=""tg treetable"" id=""table1"">");
			CreateTable(sb, explanations);
			sb.AppendLine("</table>");
			sb.AppendLine("<script>");
			sb.AppendLine(@"$(""#table1"").treetable({ expandable: true });");
			sb.AppendLine("</script>");
			CreateCharts(sb, explanations, reg, inputValues);
			sb.AppendLine("</body>");
			sb.AppendLine("</html>");
			string tempFileName = Path.GetTempFileName().Replace(".tmp", ".html");
			File.WriteAllText(tempFileName, sb.ToString());
			Process.Start(tempFileName);
		}

		private void CreateTable(StringBuilder sb, List<Explanation> explanations)
		{
			int maxLevel = explanations.Max((e) => e.Level);
			// Counts every explanation, not only charted ones, to match the counter in
			// CreateCharts; the seventh entry gets the id chart07.
			int chartNo = 0;
			foreach (Explanation e in explanations)
			{
				chartNo++;
				// REG rows carry no parent id, so the tree table shows them as roots, and every
				// other row hangs under the row whose id equals its Parent.
				if (e.Type == "REG")
					sb.AppendLine(@"<tr data-tt-id=""" + e.Id + @"""" + ">");
				else
				{
					sb.AppendLine(@"<tr data-tt-id=""" + e.Id + @"""" + @" data-tt-parent-id=""" + e.Parent + @"""" + ">");
				}
				sb.Append("<td>" + e.Type);
				// IMPL rows show only their type; the others show the value to four places in the
				// current culture, so 0.5 becomes 0.5000.
				if (e.Type == "IMPL")
					sb.Append("</td>");
				else {
					sb.Append(" = " + e.Value.ToString("0.0000") + "</td>");
				}
				sb.Append("<td>" + e.Name + "</td>");
				// Only IMPL, FS and REG rows get a 200 by 200 chart target; other rows get an
				// empty cell so every row keeps three columns.
				if (e.Type == "IMPL" | e.Type == "FS" | e.Type == "REG")
					sb.Append("<td><div style=\"width: 200px;height: 200px; \" id=\"chart" + chartNo.ToString("00") + "\"></div></td>");
				else {
					sb.Append("<td></td>");
				}
				sb.AppendLine("</tr>");

			}
		}

		private void CreateCharts(StringBuilder sb, List<Explanation> explanations, Regulator reg, Dictionary<string, Variable> inputValues)
		{
			// ##0## sits inside '###0##', so replacing it with chart07 yields the selector
			// '#chart07'; ##3## sets the x position of a vertical line.
			string chartText = @"
<script>
var chart = c3.generate({
bindto: '###0##',
size: {height: 200, width: 200},
data: {
x: 'x',
columns: [
['x', ##1##],
['data1', ##2##]
]
},
axis: {
x: {tick: { count: 5, format: function (d) { return Math.ceil(d * 100) / 100 } } }
},
grid:{
    x:{
        lines: [
            {value: ##3##}
        ]
    }
},
legend: {show: false}
});
</script>";
			// Same template without the vertical line, used for IMPL charts.
			string chartTextNoVal = @"
<script>
var chart = c3.generate({
bindto: '###0##',
size: {height: 200, width: 200},
data: {
x: 'x',
columns: [
['x', ##1##],
['data1', ##2##]
]
},
axis: {
x: {tick: { count: 5, format: function (d) { return Math.ceil(d * 100) / 100 } } }
},
legend: {show: false}
});
</script>";
			int chartNo = 0;
			foreach (Explanation e in explanations)
			{
				chartNo += 1;
				if (e.Type == "FS")
				{
					FuzzySet fs = reg.GetFuzzySet(e.Name);
					string XPoints = GetXPoints(fs);
					string YPoints = GetYPoints(fs);
					// The entry right after an FS entry supplies the x of the line, so an FS entry
					// cannot be last, or the index runs past the end. Numbers use InvariantCulture
					// so the script always gets a dot decimal.
					Explanation subE = explanations[explanations.IndexOf(e) + 1];
					sb.AppendLine(chartText.Replace("##0##", "chart" + chartNo.ToString("00")).Replace("##1##", XPoints).Replace("##2##", YPoints).Replace("##3##", subE.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)));
				}
				else if (e.Type == "IMPL")
				{
					// Each IMPL chart recomputes all set degrees from the inputs, takes the first
					// implication with this name, and plots the set built from its premise degree.
					Dictionary<string, double> fsValues = reg.DetermineFuzzySetsValues(inputValues);
					Implication impl = reg.Implications.Where((i) => i.Name == e.Name).FirstOrDefault();
					double premisDoC = impl.Premise.GetValue(fsValues);
					PointSet ps = impl.CreateImplicationSet(premisDoC);
					string XPoints = GetXPoints(ps);
					string YPoints = GetYPoints(ps);
					sb.AppendLine(chartTextNoVal.Replace("##0##", "chart" + chartNo.ToString("00")).Replace("##1##", XPoints).Replace("##2##", YPoints));
				}
				else if (e.Type == "REG")
				{
					// The REG chart plots all implication sets accumulated into one and marks the
					// explanation's own value.
					Dictionary<string, double> fsValues = reg.DetermineFuzzySetsValues(inputValues);
					List<PointSet> pss = reg.GetImplicationSets(fsValues);
					PointSet ps = reg.accumulate(pss);
					string XPoints = GetXPoints(ps);
					string YPoints = GetYPoints(ps);
					sb.AppendLine(chartText.Replace("##0##", "chart" + chartNo.ToString("00")).Replace("##1##", XPoints).Replace("##2##", YPoints).Replace("##3##", e.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)));
				}
			}
		}

		private string Normalize(string text)
		{
			return text.Replace(" ", "").Replace("-", "").Replace(".", "");
		}

		/// <summary>
		/// Joins the X values with ', ' and cuts the trailing separator; a set with no points gives
		/// Substring a negative length and throws.
		/// </summary>
		private string GetXPoints(PointSet ps)
		{
			string result = "";
			foreach (SupportingPoint point in ps.Points)
				result += point.X.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", ";
			return result.Substring(0, result.Length - 2);
		}
		private string GetYPoints(PointSet ps)
		{
			string result = "";
			foreach (SupportingPoint point in ps.Points)
				result += point.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", ";
			return result.Substring(0, result.Length - 2);
		}
	}
}
