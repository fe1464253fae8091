using System;
using Ixnovia.Company.Klarna.Communicator;

namespace Examples
{
	/// <summary>006 Klarna communicator: tests the access data, fetches the settlement (payouts with transactions) of a date
	/// range from the given base address (e.g. the web stand-in's http://127.0.0.1:PORT/klarna/) and prints the saved file.
	/// Aufruf: Examples.CS.exe 006 &lt;Basisadresse&gt; &lt;Benutzer&gt; &lt;Passwort&gt; &lt;von&gt; &lt;bis&gt; [Zielordner]</summary>
	public static class Example006
	{
		public static int Run(string[] args)
		{
			if (args.Length < 5)
			{
				Console.Error.WriteLine("Aufruf: Examples.CS.exe 006 <Basisadresse> <Benutzer> <Passwort> <von> <bis> [Zielordner]");
				return 2;
			}
			var communicator = new Communicator(args[1], args[2], false) { BaseUrl = args[0], OutputFolder = args.Length > 5 ? args[5] : Environment.CurrentDirectory };
			communicator.ProcessProgress += (sender, value, message) => Console.WriteLine("Schritt " + value + " von 3");
			Console.WriteLine("Verbindung mit Zugangsdaten: " + (communicator.TestConnection(true) ? "ok" : "fehlgeschlagen"));
			string csv = communicator.GetSettlementFromKlarna(DateTime.Parse(args[3]), DateTime.Parse(args[4]), 1);
			Console.WriteLine(csv.Split('\n').Length - 1 + " Zeilen gespeichert in " + communicator.CSVFullFileNames[0]);
			return 0;
		}
	}
}
