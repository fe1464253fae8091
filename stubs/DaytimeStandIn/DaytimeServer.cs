// Stand-in for the NIST daytime service (TCP, RFC 867) that DateTimeFunctions.GetNISTTime asks. It is not
// NIST's server: one TcpListener on 127.0.0.1 answers each connection with the current UTC time in NIST's
// line format "JJJJJ YY-MM-DD HH:MM:SS TT L H msADV UTC(NIST) *" (modified Julian day, date, time; daylight
// saving, leap second, health and advance are always 00, 0, 0 and 0.0) and closes the connection.
using System;
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace DaytimeStandIn
{
    public sealed class DaytimeServer : IDisposable
    {
        private static readonly DateTime MjdEpoch = new DateTime(1858, 11, 17, 0, 0, 0, DateTimeKind.Utc);
        private readonly TcpListener _listener;

        public int Port { get; }

        private DaytimeServer(int port)
        {
            _listener = new TcpListener(IPAddress.Loopback, port);
            _listener.Start();
            Port = ((IPEndPoint)_listener.LocalEndpoint).Port;
        }

        /// <summary>Starts the stand-in on 127.0.0.1 at the given port (0: a free one).</summary>
        public static DaytimeServer Start(int port = 0)
        {
            var server = new DaytimeServer(port);
            new Thread(server.Listen) { IsBackground = true, Name = "DaytimeStandIn" }.Start();
            return server;
        }

        /// <summary>The daytime line for the given UTC time, with NIST's leading and trailing line feed.</summary>
        public static string NistLine(DateTime utc)
        {
            return string.Format(CultureInfo.InvariantCulture, "\n{0} {1:yy-MM-dd HH:mm:ss} 00 0 0 0.0 UTC(NIST) * \n",
                                 (int)(utc.Date - MjdEpoch).TotalDays, utc);
        }

        private void Listen()
        {
            while (true)
            {
                TcpClient client;
                try { client = _listener.AcceptTcpClient(); }
                catch (Exception) { return; }
                using (client)
                {
                    try
                    {
                        var line = Encoding.ASCII.GetBytes(NistLine(DateTime.UtcNow));
                        client.GetStream().Write(line, 0, line.Length);
                    }
                    catch (Exception) { }
                }
            }
        }

        public void Dispose()
        {
            _listener.Stop();
        }
    }

    internal static class Program
    {
        /// <summary>DaytimeStandIn.exe [port]: serves until the process is ended.</summary>
        private static void Main(string[] args)
        {
            using (var server = DaytimeServer.Start(args.Length > 0 ? int.Parse(args[0]) : 0))
            {
                Console.WriteLine("Daytime-Stand-in hört auf 127.0.0.1:" + server.Port);
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
