using System;
using Ixnovia.Company.Real.Communicator;

namespace Examples
{
	/// <summary>009 Kaufland communicator: tests the access data, fetches the booking report of a period from the given base
	/// address (e.g. the web stand-in's http://127.0.0.1:PORT/kaufland/api/v1/), requesting it if needed, and prints the saved file.
	/// Aufruf: Examples.CS.exe 009 &lt;Basisadresse&gt; &lt;Client-Key&gt; &lt;Secret-Key&gt; &lt;von&gt; &lt;bis&gt; [Zielordner]</summary>
	public static class Example009
	{
		public static int Run(string[] args)
		{
			if (args.Length < 5)
			{
				Console.Error.WriteLine("Aufruf: Examples.CS.exe 009 <Basisadresse> <Client-Key> <Secret-Key> <von> <bis> [Zielordner]");
				return 2;
			}
			var communicator = new Communicator(args[2], args[1]) { BaseUrl = args[0] };
			Console.WriteLine("Verbindung mit Zugangsdaten: " + (communicator.TestConnection(true) ? "ok" : "fehlgeschlagen"));
			communicator.GetBookingReportFromReal(DateTime.Parse(args[3]), DateTime.Parse(args[4]), args.Length > 5 ? args[5] : Environment.CurrentDirectory, 10000);
			Console.WriteLine("Buchungsbericht gespeichert in " + communicator.CSVFullFileName);
			return 0;
		}
	}
}
