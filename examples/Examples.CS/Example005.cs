using System;
using System.Globalization;
using eBay.ApiClient.Auth.OAuth2.Model;
using Ixnovia.Company.EBay.Connector;

namespace Examples
{
	/// <summary>005 eBay: signs in with the refresh token, prints the payments program and downloads the payouts
	/// of the period as one CSV per payout into the folder, printing the progress and the CSV paths.
	/// The base address (e.g. the web stand-in's http://127.0.0.1:8123/ebay) stands for api, apiz and the token endpoint.
	/// Aufruf: Examples.CS.exe 005 &lt;Basisadresse&gt; &lt;RefreshToken&gt; &lt;Verkäufer&gt; &lt;von&gt; &lt;bis&gt; &lt;Zielordner&gt;</summary>
	public static class Example005
	{
		public static int Run(string[] args)
		{
			if (args.Length < 6)
			{
				Console.Error.WriteLine("Aufruf: Examples.CS.exe 005 <Basisadresse> <RefreshToken> <Verkäufer> <von> <bis> <Zielordner>");
				return 2;
			}
			string baseAddress = args[0].TrimEnd('/');
			EBayApiClient.EBayApiUrl = EBayApiClient.EBayApizUrl = baseAddress;
			OAuthEnvironment.PRODUCTION.TokenEndpoint = baseAddress + "/identity/v1/oauth2/token";
			var client = new EBayApiClient(args[1], args[5]) { SellerName = args[2] };
			client.ProcessProgress += (object sender, int value, string message, ref bool cancel) => Console.WriteLine(message);
			Console.WriteLine("Verbindung: " + client.TestConnection().Result);
			Console.WriteLine("Zahlungsprogramm: " + client.GetPaymentsProgram().Result);
			var from = DateTime.Parse(args[3], CultureInfo.CurrentCulture);
			var to = DateTime.Parse(args[4], CultureInfo.CurrentCulture);
			foreach (var path in client.DownloadPayoutsAsCSV(from, to).Result)
				Console.WriteLine(path);
			return 0;
		}
	}
}
