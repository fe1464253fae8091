using System;
using Ixnovia.Company.Datev.DCO.Communicator;

namespace Examples
{
	/// <summary>003 DATEV DCO: signs in at the API under the base address (its sign-in under &lt;Basisadresse&gt;/openid),
	/// uploads a DTVF file (DATEV-Format CSV) for a client and prints the job's status and protocol.
	/// Aufruf: Examples.CS.exe 003 &lt;Basisadresse&gt; &lt;Client-ID&gt; &lt;Client-Secret&gt; &lt;Mandant&gt; &lt;Datei&gt;</summary>
	public static class Example003
	{
		public static int Run(string[] args)
		{
			if (args.Length < 5)
			{
				Console.Error.WriteLine("Aufruf: Examples.CS.exe 003 <Basisadresse> <Client-ID> <Client-Secret> <Mandant> <Datei>");
				return 2;
			}
			DcoApiClient.DatevApiUrl = args[0].TrimEnd('/');
			DcoApiClient.DatevOpenIdAuthorityUrl = args[0].TrimEnd('/') + "/openid";
			var client = new DcoApiClient(args[1], args[2]);
			client.Login();
			Console.WriteLine("Angemeldet: " + client.GetUserInfo().Name);
			DcoDtvfFile file = client.PostClientDtvfFile(args[3], args[4]);
			Console.WriteLine($"Hochgeladen: {file.Name} ({file.Category}, {file.RecordCount} Datensätze, {file.Size} Bytes), Job {file.JobId}");
			DcoDtvfFileStatus status = client.GetClientDtvfFile(args[3], file.JobId);
			Console.WriteLine("Status: " + status.Status);
			foreach (DcoProtocolEntry entry in client.GetClientDtvfFileProtocolEntries(args[3], file.JobId))
				Console.WriteLine($"{entry.Time:dd.MM.yyyy HH:mm:ss} {entry.Type} {entry.Context}: {entry.Text}");
			return status.Status == 2 ? 0 : 1;
		}
	}
}
