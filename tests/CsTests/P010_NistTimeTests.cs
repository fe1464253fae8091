using System;
using DaytimeStandIn;
using Ixnovia.DateTime;
using Xunit;

namespace CsTests
{
    // GetNISTTime against the daytime stand-in on 127.0.0.1 (stubs/DaytimeStandIn), never the NIST servers.
    public class P010_NistTimeTests : IDisposable
    {
        public P010_NistTimeTests()
        {
            DateTimeFunctions.NISTTimeServers = new[] { "127.0.0.1" };
        }

        public void Dispose()
        {
            DateTimeFunctions.NISTTimeServers = null;
        }

        [Fact]
        public void GetNISTTime_ReturnsTheServersTimeAsLocalTime()
        {
            using (var server = DaytimeServer.Start())
            {
                var before = DateTime.Now;
                var time = DateTimeFunctions.GetNISTTime(server.Port, 2000);
                var after = DateTime.Now;

                Assert.Equal(DateTimeKind.Local, time.Kind);
                // The lower bound is before cut down to a whole second, so 12:00:05.730 becomes
                // 12:00:05.000. A returned time without fractions of a second therefore still
                // passes even when it falls just below before.
                Assert.InRange(time, before.AddTicks(-(before.Ticks % TimeSpan.TicksPerSecond)), after);
            }
        }

        [Fact]
        public void GetNISTTime_RefusedPort_ThrowsWithTheServersError()
        {
            int port;
            // Disposing the server right after reading its port leaves a port nothing listens on,
            // so the query's connection is refused.
            using (var server = DaytimeServer.Start()) port = server.Port;

            var ex = Assert.Throws<ApplicationException>(() => DateTimeFunctions.GetNISTTime(port, 2000));

            Assert.StartsWith("Time could not be retrieved.", ex.Message);
            Assert.Contains("Error on query from the server:127.0.0.1", ex.Message);
            Assert.Contains("Unexpected exception error", ex.Message);
        }
    }
}
