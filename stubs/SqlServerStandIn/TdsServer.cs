// Stand-in for Microsoft SQL Server holding a JTL-Wawi database, for 019/020 (System.Data.SqlClient).
// It is not SQL Server: a small TDS 7.4 server (public spec MS-TDS) on 127.0.0.1 without encryption that
// accepts one SQL login (user and password from its command line or Start), and answers SQL batches and
// sp_executesql calls by running their T-SQL through SqlEngine over the tables of a data file
// (Data/JTL-Wawi.json beside it; see JtlDatabase). SQL it cannot run gets an ERROR token as from SQL Server.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Numerics;
using System.Text;
using System.Threading;

namespace SqlServerStandIn
{
    public sealed class TdsServer : IDisposable
    {
        private readonly TcpListener _listener;
        private readonly List<TcpClient> _clients = new List<TcpClient>();
        private volatile bool _stopped;

        public int Port { get; }

        /// <summary>The data source as SqlClient and the programs' settings write it: "127.0.0.1,port".</summary>
        public string DataSource => "127.0.0.1," + Port;

        public string User { get; }
        public string Password { get; }
        public JtlDatabase Database { get; }

        /// <summary>Data/JTL-Wawi.json beside the assembly.</summary>
        public static string DefaultDataFile => Path.Combine(Path.GetDirectoryName(new Uri(typeof(TdsServer).Assembly.CodeBase).LocalPath), "Data", "JTL-Wawi.json");

        private TdsServer(int port, string user, string password, JtlDatabase database)
        {
            User = user;
            Password = password;
            Database = database;
            _listener = new TcpListener(IPAddress.Loopback, port);
            _listener.Start();
            Port = ((IPEndPoint)_listener.LocalEndpoint).Port;
        }

        /// <summary>Starts the stand-in on 127.0.0.1 at the given port (0: a free one), accepting the one
        /// SQL login user/password, with the database of the data file (default: DefaultDataFile).</summary>
        public static TdsServer Start(int port, string user, string password, string dataFile = null)
        {
            var server = new TdsServer(port, user, password, JtlDatabase.Load(dataFile ?? DefaultDataFile));
            new Thread(server.Listen) { IsBackground = true, Name = "SqlServerStandIn" }.Start();
            return server;
        }

        private void Listen()
        {
            while (!_stopped)
            {
                TcpClient client;
                try { client = _listener.AcceptTcpClient(); }
                catch (Exception) { return; }
                lock (_clients) _clients.Add(client);
                new Thread(() => Serve(client)) { IsBackground = true, Name = "SqlServerStandIn-Sitzung" }.Start();
            }
        }

        private void Serve(TcpClient client)
        {
            try
            {
                client.NoDelay = true;
                using (var stream = client.GetStream())
                    new TdsSession(this, stream).Run();
            }
            catch (Exception ex) when (ex is IOException || ex is SocketException || ex is ObjectDisposedException) { }
            catch (Exception ex) { Console.Error.WriteLine("SQL-Server-Stand-in: " + ex); }
            finally
            {
                client.Close();
                lock (_clients) _clients.Remove(client);
            }
        }

        public void Dispose()
        {
            _stopped = true;
            _listener.Stop();
            lock (_clients)
                foreach (var client in _clients.ToList()) client.Close();
        }
    }

    /// <summary>One client connection: reads TDS messages and writes the server's token streams.</summary>
    internal sealed class TdsSession
    {
        // Packet types (MS-TDS 2.2.3.1.1)
        private const byte SqlBatch = 0x01, Rpc = 0x03, TabularResult = 0x04, Attention = 0x06,
                           TransactionManager = 0x0E, Login7 = 0x10, PreLogin = 0x12;
        // Tokens (MS-TDS 2.2.7)
        private const byte ColMetadata = 0x81, Row = 0xD1, Done = 0xFD, DoneProc = 0xFE, DoneInProc = 0xFF,
                           ReturnStatus = 0x79, EnvChange = 0xE3, Info = 0xAB, Error = 0xAA, LoginAck = 0xAD;
        private const ushort DoneFinal = 0x00, DoneMore = 0x01, DoneError = 0x02, DoneCount = 0x10, DoneAttn = 0x20;
        private const ushort CmdSelect = 0xC1;
        /// <summary>
        /// Every connection's packets carry this same session id 53, whereas SQL Server gives each
        /// session its own id.
        /// </summary>
        private const ushort Spid = 53;
        /// <summary>SQL_Latin1_General_CP1_CI_AS</summary>
        private static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

        private readonly TdsServer _server;
        private readonly Stream _stream;
        private int _packetSize = 4096;
        private byte _packetId;
        private uint _tdsVersion = 0x74000004;
        private bool _loggedIn;
        private string _serverName = "127.0.0.1";

        internal TdsSession(TdsServer server, Stream stream)
        {
            _server = server;
            _stream = stream;
        }

        internal void Run()
        {
            while (true)
            {
                byte type;
                byte[] message = ReadMessage(out type);
                if (message == null) return;
                if (!_loggedIn && type != PreLogin && type != Login7) return;
                switch (type)
                {
                    case PreLogin: AnswerPreLogin(); break;
                    case Login7: if (!AnswerLogin(message)) return; break;
                    case SqlBatch: AnswerBatch(message); break;
                    case Rpc: AnswerRpc(message); break;
                    case Attention: Send(w => WriteDone(w, Done, DoneAttn, 0, 0)); break;
                    // The transaction request's content is ignored and only a DONE is sent. SQL
                    // Server would begin, commit or roll back a transaction and report the
                    // transaction descriptor in an ENVCHANGE token.
                    case TransactionManager: Send(w => WriteDone(w, Done, DoneFinal, 0, 0)); break;
                    default:
                        Send(w => { WriteMessage(w, Error, 0, 1, 16, "Der Paket-Typ " + type + " wird vom Stand-in nicht unterstützt."); WriteDone(w, Done, DoneError, 0, 0); });
                        break;
                }
            }
        }

        #region Pakete

        private byte[] ReadMessage(out byte type)
        {
            type = 0;
            var message = new MemoryStream();
            var header = new byte[8];
            while (true)
            {
                if (!ReadExactly(header, 8)) return null;
                type = header[0];
                int length = (header[2] << 8) | header[3];
                if (length < 8) throw new IOException("Ungültige Paketlänge");
                var body = new byte[length - 8];
                if (!ReadExactly(body, body.Length)) return null;
                message.Write(body, 0, body.Length);
                if ((header[1] & 0x01) != 0) return message.ToArray();
            }
        }

        private bool ReadExactly(byte[] buffer, int count)
        {
            int read = 0;
            while (read < count)
            {
                int n = _stream.Read(buffer, read, count - read);
                if (n <= 0) return false;
                read += n;
            }
            return true;
        }

        /// <summary>Writes one tabular-result message, split into packets of the negotiated size.</summary>
        private void Send(Action<BinaryWriter> write)
        {
            var body = new MemoryStream();
            using (var w = new BinaryWriter(body, Encoding.Unicode, true)) write(w);
            byte[] data = body.ToArray();
            int chunk = _packetSize - 8, offset = 0;
            var output = new MemoryStream();
            do
            {
                int n = Math.Min(chunk, data.Length - offset);
                bool last = offset + n >= data.Length;
                int length = n + 8;
                output.Write(new byte[] { TabularResult, (byte)(last ? 1 : 0), (byte)(length >> 8), (byte)length, Spid >> 8, Spid & 0xFF, ++_packetId, 0 }, 0, 8);
                output.Write(data, offset, n);
                offset += n;
            } while (offset < data.Length);
            output.WriteTo(_stream);
            _stream.Flush();
        }

        #endregion

        #region Anmeldung

        private void AnswerPreLogin()
        {
            // VERSION, ENCRYPTION (ENCRYPT_NOT_SUP: no TLS at all), INSTOPT, THREADID, MARS, terminator.
            var v = _server.Database.Version;
            var options = new List<(byte Token, byte[] Data)>
            {
                (0x00, new byte[] { (byte)v.Major, (byte)v.Minor, (byte)(v.Build >> 8), (byte)v.Build, 0, 0 }),
                (0x01, new byte[] { 0x02 }),
                (0x02, new byte[] { 0x00 }),
                (0x03, new byte[0]),
                (0x04, new byte[] { 0x00 }),
            };
            Send(w =>
            {
                int offset = options.Count * 5 + 1;
                foreach (var o in options)
                {
                    w.Write(o.Token);
                    w.Write((byte)(offset >> 8)); w.Write((byte)offset);
                    w.Write((byte)(o.Data.Length >> 8)); w.Write((byte)o.Data.Length);
                    offset += o.Data.Length;
                }
                w.Write((byte)0xFF);
                foreach (var o in options) w.Write(o.Data);
            });
        }

        /// <summary>LOGIN7 (MS-TDS 2.2.6.4): checks user, password and database; false closes the connection.</summary>
        private bool AnswerLogin(byte[] p)
        {
            uint clientVersion = BitConverter.ToUInt32(p, 4);
            _tdsVersion = Math.Min(clientVersion, 0x74000004u);
            int requestedPacketSize = BitConverter.ToInt32(p, 8);
            bool integratedSecurity = (p[25] & 0x80) != 0;
            string Text(int at) => Encoding.Unicode.GetString(p, BitConverter.ToUInt16(p, at), BitConverter.ToUInt16(p, at + 2) * 2);
            string user = Text(40);
            var pw = new byte[BitConverter.ToUInt16(p, 46) * 2];
            Array.Copy(p, BitConverter.ToUInt16(p, 44), pw, 0, pw.Length);
            for (int i = 0; i < pw.Length; i++)
            {
                int b = pw[i] ^ 0xA5;
                pw[i] = (byte)(((b & 0x0F) << 4) | (b >> 4));
            }
            string password = Encoding.Unicode.GetString(pw);
            string serverName = Text(52);
            if (serverName.Length > 0) _serverName = serverName;
            string database = Text(68);

            var db = _server.Database;
            // Only the one SQL login given at start is accepted, and integrated security is always
            // refused with error 18456. SQL Server can accept many logins and Windows
            // authentication.
            if (integratedSecurity || !string.Equals(user, _server.User, StringComparison.OrdinalIgnoreCase) || password != _server.Password)
            {
                Send(w =>
                {
                    WriteMessage(w, Error, 18456, 1, 14, "Login failed for user '" + user + "'.");
                    WriteDone(w, Done, DoneError, 0, 0);
                });
                return false;
            }
            if (database.Length > 0 && !string.Equals(database, db.Name, StringComparison.OrdinalIgnoreCase))
            {
                Send(w =>
                {
                    WriteMessage(w, Error, 4060, 1, 11, "Cannot open database \"" + database + "\" requested by the login. The login failed.");
                    WriteMessage(w, Error, 18456, 1, 14, "Login failed for user '" + user + "'.");
                    WriteDone(w, Done, DoneError, 0, 0);
                });
                return false;
            }

            int newPacketSize = requestedPacketSize >= 512 && requestedPacketSize <= 32767 ? requestedPacketSize : 4096;
            Send(w =>
            {
                // The old database is always reported as master, not the login's actual default
                // database.
                WriteEnvChange(w, 1, db.Name, "master");
                WriteMessage(w, Info, 5701, 2, 0, "Changed database context to '" + db.Name + "'.");
                w.Write(EnvChange); w.Write((ushort)(1 + 1 + Collation.Length + 1)); w.Write((byte)7);
                w.Write((byte)Collation.Length); w.Write(Collation); w.Write((byte)0);
                WriteEnvChange(w, 2, "us_english", "");
                WriteMessage(w, Info, 5703, 1, 0, "Changed language setting to us_english.");
                const string progName = "SqlServerStandIn";
                w.Write(LoginAck);
                w.Write((ushort)(1 + 4 + 1 + progName.Length * 2 + 4));
                w.Write((byte)1);
                w.Write((byte)(_tdsVersion >> 24)); w.Write((byte)(_tdsVersion >> 16)); w.Write((byte)(_tdsVersion >> 8)); w.Write((byte)_tdsVersion);
                WriteBVarChar(w, progName);
                var v = db.Version;
                w.Write((byte)v.Major); w.Write((byte)v.Minor); w.Write((byte)(v.Build >> 8)); w.Write((byte)v.Build);
                WriteEnvChange(w, 4, newPacketSize.ToString(CultureInfo.InvariantCulture), _packetSize.ToString(CultureInfo.InvariantCulture));
                WriteDone(w, Done, DoneFinal, 0, 0);
            });
            _packetSize = newPacketSize;
            _loggedIn = true;
            return true;
        }

        #endregion

        #region Batches und RPC

        private void AnswerBatch(byte[] p)
        {
            int pos = SkipAllHeaders(p);
            string sql = Encoding.Unicode.GetString(p, pos, p.Length - pos);
            Execute(sql, new Dictionary<string, SqlValue>(StringComparer.OrdinalIgnoreCase), false);
        }

        private void AnswerRpc(byte[] p)
        {
            var reader = new TdsReader(p, SkipAllHeaders(p));
            ushort nameLength = reader.UInt16();
            string procedure;
            if (nameLength == 0xFFFF)
            {
                ushort procId = reader.UInt16();
                procedure = procId == 10 ? "sp_executesql" : "#" + procId;
            }
            else procedure = reader.Text(nameLength);
            reader.UInt16(); // option flags
            var parameters = new List<KeyValuePair<string, SqlValue>>();
            while (!reader.AtEnd && reader.Peek() != 0xFF && reader.Peek() != 0x80)
            {
                string name = reader.Text(reader.Byte());
                reader.Byte(); // status flags
                parameters.Add(new KeyValuePair<string, SqlValue>(name, reader.TypedValue()));
            }
            // Only sp_executesql runs, whether it is called by name or as procedure id 10. Any
            // other procedure gets error 2812 here, whereas SQL Server would run it.
            if (!string.Equals(procedure.Replace("dbo.", "").Replace("sys.", ""), "sp_executesql", StringComparison.OrdinalIgnoreCase) || parameters.Count == 0)
            {
                Send(w =>
                {
                    WriteMessage(w, Error, 2812, 62, 16, "Could not find stored procedure '" + procedure + "'.");
                    WriteDone(w, DoneProc, DoneError, 0, 0);
                });
                return;
            }
            var values = new Dictionary<string, SqlValue>(StringComparer.OrdinalIgnoreCase);
            // The second parameter, the declaration list, is skipped unchecked, and the status
            // flags read above are ignored. Output parameters therefore never come back, unlike
            // SQL Server, which checks the declarations and returns output values in RETURNVALUE
            // tokens.
            foreach (var parameter in parameters.Skip(2))
                values[parameter.Key.StartsWith("@") ? parameter.Key : "@" + parameter.Key] = parameter.Value;
            Execute(Convert.ToString(parameters[0].Value.Value, CultureInfo.InvariantCulture), values, true);
        }

        /// <summary>Runs every statement of the batch and writes its results; an error ends the batch.</summary>
        private void Execute(string sql, Dictionary<string, SqlValue> parameters, bool rpc)
        {
            Send(w =>
            {
                byte done = rpc ? DoneInProc : Done;
                try
                {
                    var engine = new SqlEngine(_server.Database, parameters);
                    foreach (var statement in engine.Parse(sql))
                    {
                        ResultSet result = engine.Execute(statement);
                        if (result == null)
                        {
                            // A statement without a result set gets DONE with a row count of 0 and
                            // no DONE_COUNT flag. SQL Server reports the affected rows unless
                            // NOCOUNT is on.
                            WriteDone(w, done, DoneMore, 0, 0);
                            continue;
                        }
                        var tokens = new MemoryStream();
                        using (var tw = new BinaryWriter(tokens, Encoding.Unicode, true)) WriteResult(tw, result);
                        w.Write(tokens.ToArray());
                        WriteDone(w, done, DoneMore | DoneCount, CmdSelect, result.Rows.Count);
                    }
                    if (rpc)
                    {
                        // The return status is always 0.
                        w.Write(ReturnStatus); w.Write(0);
                        WriteDone(w, DoneProc, DoneFinal, 0, 0);
                    }
                    else WriteDone(w, Done, DoneFinal, 0, 0);
                }
                catch (Exception ex)
                {
                    // The first failing statement ends the whole batch, so later statements never
                    // run. SQL Server goes on after most statement-level errors. Exceptions that
                    // are not SqlError are reported as number 50000.
                    var error = ex as SqlError ?? new SqlError(50000, 16, "Stand-in: " + ex.Message);
                    WriteMessage(w, Error, error.Number, 1, error.Class, error.Message);
                    WriteDone(w, rpc ? DoneProc : Done, DoneError, 0, 0);
                }
            });
        }

        private int SkipAllHeaders(byte[] p)
        {
            // TDS 7.2 and later put ALL_HEADERS (total length first) before batch text and RPC calls.
            if (_tdsVersion < 0x72000000 || p.Length < 4) return 0;
            int total = BitConverter.ToInt32(p, 0);
            return total >= 4 && total <= p.Length ? total : 0;
        }

        #endregion

        #region Tokens

        private static void WriteBVarChar(BinaryWriter w, string s)
        {
            w.Write((byte)s.Length);
            w.Write(Encoding.Unicode.GetBytes(s));
        }

        private static void WriteUsVarChar(BinaryWriter w, string s)
        {
            w.Write((ushort)s.Length);
            w.Write(Encoding.Unicode.GetBytes(s));
        }

        private static void WriteEnvChange(BinaryWriter w, byte type, string newValue, string oldValue)
        {
            w.Write(EnvChange);
            w.Write((ushort)(1 + 1 + newValue.Length * 2 + 1 + oldValue.Length * 2));
            w.Write(type);
            WriteBVarChar(w, newValue);
            WriteBVarChar(w, oldValue);
        }

        /// <summary>ERROR or INFO token.</summary>
        private void WriteMessage(BinaryWriter w, byte token, int number, byte state, int @class, string text)
        {
            if (text.Length > 4000) text = text.Substring(0, 4000);
            w.Write(token);
            w.Write((ushort)(4 + 1 + 1 + 2 + text.Length * 2 + 1 + _serverName.Length * 2 + 1 + 4));
            w.Write(number);
            w.Write(state);
            w.Write((byte)@class);
            WriteUsVarChar(w, text);
            WriteBVarChar(w, _serverName);
            WriteBVarChar(w, "");
            w.Write(1);
        }

        private void WriteDone(BinaryWriter w, byte token, ushort status, ushort command, long rowCount)
        {
            w.Write(token);
            w.Write(status);
            w.Write(command);
            if (_tdsVersion >= 0x72000000) w.Write(rowCount); else w.Write((int)rowCount);
        }

        /// <summary>COLMETADATA and one ROW token per row (MS-TDS 2.2.7.4, 2.2.7.19).</summary>
        private static void WriteResult(BinaryWriter w, ResultSet result)
        {
            var columns = result.Columns;
            var scales = new int[columns.Count];
            for (int c = 0; c < columns.Count; c++)
                if (columns[c].Type == "decimal")
                    scales[c] = Math.Min(18, result.Rows.Select(r => r[c] is decimal d ? (decimal.GetBits(d)[3] >> 16) & 0xFF : 0).DefaultIfEmpty(0).Max());

            w.Write(ColMetadata);
            w.Write((ushort)columns.Count);
            for (int c = 0; c < columns.Count; c++)
            {
                w.Write(0u);           // user type
                // Every column is declared nullable, whatever its definition in the data.
                w.Write((ushort)0x0001); // nullable
                switch (columns[c].Type)
                {
                    case "tinyint": w.Write((byte)0x26); w.Write((byte)1); break;
                    case "smallint": w.Write((byte)0x26); w.Write((byte)2); break;
                    case "int": w.Write((byte)0x26); w.Write((byte)4); break;
                    case "bigint": w.Write((byte)0x26); w.Write((byte)8); break;
                    case "bit": w.Write((byte)0x68); w.Write((byte)1); break;
                    case "decimal": w.Write((byte)0x6A); w.Write((byte)17); w.Write((byte)38); w.Write((byte)scales[c]); break;
                    case "money": w.Write((byte)0x6E); w.Write((byte)8); break;
                    case "float": w.Write((byte)0x6D); w.Write((byte)8); break;
                    case "real": w.Write((byte)0x6D); w.Write((byte)4); break;
                    case "datetime": w.Write((byte)0x6F); w.Write((byte)8); break;
                    case "date": w.Write((byte)0x28); break;
                    case "datetime2": w.Write((byte)0x2A); w.Write((byte)7); break;
                    // Every other type, including text of any length, is described as
                    // nvarchar(4000) with the fixed collation, and its values are cut to 4000
                    // characters. SQL Server sends the real type and streams nvarchar(max) whole
                    // as PLP.
                    default: w.Write((byte)0xE7); w.Write((ushort)8000); w.Write(Collation); break;
                }
                WriteBVarChar(w, columns[c].Name.Length > 128 ? columns[c].Name.Substring(0, 128) : columns[c].Name);
            }

            foreach (var row in result.Rows)
            {
                w.Write(Row);
                for (int c = 0; c < columns.Count; c++)
                    WriteValue(w, columns[c].Type, scales[c], row[c]);
            }
        }

        private static void WriteValue(BinaryWriter w, string type, int scale, object value)
        {
            if (value == null)
            {
                if (type == "nvarchar") w.Write((ushort)0xFFFF); else w.Write((byte)0);
                return;
            }
            switch (type)
            {
                case "tinyint": w.Write((byte)1); w.Write(Convert.ToByte(value)); break;
                case "smallint": w.Write((byte)2); w.Write(Convert.ToInt16(value)); break;
                case "int": w.Write((byte)4); w.Write(Convert.ToInt32(value)); break;
                case "bigint": w.Write((byte)8); w.Write(Convert.ToInt64(value)); break;
                case "bit": w.Write((byte)1); w.Write((byte)(Convert.ToBoolean(value) ? 1 : 0)); break;
                case "float": w.Write((byte)8); w.Write(Convert.ToDouble(value)); break;
                case "real": w.Write((byte)4); w.Write(Convert.ToSingle(value)); break;
                case "money":
                    long money = (long)decimal.Round(Convert.ToDecimal(value) * 10000m, MidpointRounding.AwayFromZero);
                    w.Write((byte)8); w.Write((int)(money >> 32)); w.Write((uint)money);
                    break;
                case "decimal":
                    decimal d = decimal.Round(Convert.ToDecimal(value), scale, MidpointRounding.AwayFromZero);
                    int[] bits = decimal.GetBits(d);
                    var magnitude = ((new BigInteger((uint)bits[2]) << 64) | (new BigInteger((uint)bits[1]) << 32) | (uint)bits[0])
                                    * BigInteger.Pow(10, scale - ((bits[3] >> 16) & 0xFF));
                    var bytes = new byte[16];
                    var raw = magnitude.ToByteArray();
                    Array.Copy(raw, bytes, Math.Min(raw.Length, 16));
                    w.Write((byte)17); w.Write((byte)(d < 0 ? 0 : 1)); w.Write(bytes);
                    break;
                case "datetime":
                    var dt = (DateTime)value;
                    int days = (dt.Date - new DateTime(1900, 1, 1)).Days;
                    long ticks = (long)Math.Round(dt.TimeOfDay.Ticks / (TimeSpan.TicksPerSecond / 300.0));
                    if (ticks >= 300L * 86400) { days++; ticks = 0; }
                    w.Write((byte)8); w.Write(days); w.Write((uint)ticks);
                    break;
                case "date":
                    w.Write((byte)3); WriteDays((DateTime)value, w);
                    break;
                case "datetime2":
                    var d2 = (DateTime)value;
                    long t = d2.TimeOfDay.Ticks;
                    w.Write((byte)8);
                    for (int i = 0; i < 5; i++) w.Write((byte)(t >> (8 * i)));
                    WriteDays(d2, w);
                    break;
                default:
                    string s = Convert.ToString(value, CultureInfo.InvariantCulture);
                    if (s.Length > 4000) s = s.Substring(0, 4000);
                    w.Write((ushort)(s.Length * 2));
                    w.Write(Encoding.Unicode.GetBytes(s));
                    break;
            }
        }

        private static void WriteDays(DateTime value, BinaryWriter w)
        {
            int days = (value.Date - DateTime.MinValue).Days;
            w.Write((byte)days); w.Write((byte)(days >> 8)); w.Write((byte)(days >> 16));
        }

        #endregion
    }

    /// <summary>Reads RPC parameters: names, TYPE_INFO and values (MS-TDS 2.2.5.4, 2.2.6.6).</summary>
    internal sealed class TdsReader
    {
        private readonly byte[] _p;
        private int _pos;

        internal TdsReader(byte[] p, int pos) { _p = p; _pos = pos; }

        internal bool AtEnd => _pos >= _p.Length;
        internal byte Peek() => _p[_pos];
        internal byte Byte() => _p[_pos++];
        internal ushort UInt16() { var v = BitConverter.ToUInt16(_p, _pos); _pos += 2; return v; }
        internal int Int32() { var v = BitConverter.ToInt32(_p, _pos); _pos += 4; return v; }
        internal byte[] Bytes(int n) { var b = new byte[n]; Array.Copy(_p, _pos, b, 0, n); _pos += n; return b; }
        internal string Text(int chars) { var s = Encoding.Unicode.GetString(_p, _pos, chars * 2); _pos += chars * 2; return s; }

        internal SqlValue TypedValue()
        {
            byte type = Byte();
            switch (type)
            {
                case 0x26: // INTN
                    {
                        Byte(); int len = Byte();
                        if (len == 0) return new SqlValue(null, "int");
                        var b = Bytes(len);
                        switch (len)
                        {
                            case 1: return new SqlValue((int)b[0], "tinyint");
                            case 2: return new SqlValue((int)BitConverter.ToInt16(b, 0), "smallint");
                            case 4: return new SqlValue(BitConverter.ToInt32(b, 0), "int");
                            default: return new SqlValue(BitConverter.ToInt64(b, 0), "bigint");
                        }
                    }
                case 0x30: return new SqlValue((int)Byte(), "tinyint");
                case 0x34: return new SqlValue((int)BitConverter.ToInt16(Bytes(2), 0), "smallint");
                case 0x38: return new SqlValue(Int32(), "int");
                case 0x7F: return new SqlValue(BitConverter.ToInt64(Bytes(8), 0), "bigint");
                case 0x32: return new SqlValue(Byte() != 0, "bit");
                case 0x68: // BITN
                    {
                        Byte(); int len = Byte();
                        return new SqlValue(len == 0 ? (object)null : Byte() != 0, "bit");
                    }
                case 0x6D: // FLTN
                    {
                        Byte(); int len = Byte();
                        if (len == 0) return new SqlValue(null, "float");
                        return new SqlValue(len == 4 ? BitConverter.ToSingle(Bytes(4), 0) : BitConverter.ToDouble(Bytes(8), 0), "float");
                    }
                case 0x3E: return new SqlValue(BitConverter.ToDouble(Bytes(8), 0), "float");
                case 0x6E: // MONEYN
                    {
                        Byte(); int len = Byte();
                        if (len == 0) return new SqlValue(null, "money");
                        long v = len == 4 ? Int32() : ((long)Int32() << 32) | (uint)Int32();
                        return new SqlValue(v / 10000m, "money");
                    }
                case 0x6A:
                case 0x6C: // DECIMALN, NUMERICN
                    {
                        Byte(); Byte(); int scale = Byte();
                        int len = Byte();
                        if (len == 0) return new SqlValue(null, "decimal");
                        bool positive = Byte() == 1;
                        var magnitude = new BigInteger(Bytes(len - 1).Concat(new byte[] { 0 }).ToArray());
                        decimal v = (decimal)magnitude;
                        for (int i = 0; i < scale; i++) v /= 10;
                        return new SqlValue(positive ? v : -v, "decimal");
                    }
                case 0x6F: // DATETIMN
                    {
                        Byte(); int len = Byte();
                        if (len == 0) return new SqlValue(null, "datetime");
                        if (len == 4)
                        {
                            int days = UInt16(), minutes = UInt16();
                            return new SqlValue(new DateTime(1900, 1, 1).AddDays(days).AddMinutes(minutes), "datetime");
                        }
                        return new SqlValue(DateTime1900(Int32(), (uint)Int32()), "datetime");
                    }
                case 0x3D: return new SqlValue(DateTime1900(Int32(), (uint)Int32()), "datetime");
                case 0x28: // DATEN
                    {
                        int len = Byte();
                        return new SqlValue(len == 0 ? (object)null : DateTime.MinValue.AddDays(Days()), "date");
                    }
                case 0x2A: // DATETIME2N
                    {
                        int scale = Byte();
                        int len = Byte();
                        if (len == 0) return new SqlValue(null, "datetime2");
                        var time = Bytes(len - 3);
                        long units = 0;
                        for (int i = time.Length - 1; i >= 0; i--) units = (units << 8) | time[i];
                        for (int i = scale; i < 7; i++) units *= 10;
                        return new SqlValue(DateTime.MinValue.AddDays(Days()).AddTicks(units), "datetime2");
                    }
                case 0xE7:
                case 0xEF:
                case 0xA7:
                case 0xAF: // NVARCHAR, NCHAR, BIGVARCHAR, BIGCHAR
                    {
                        bool unicode = type == 0xE7 || type == 0xEF;
                        ushort max = UInt16();
                        Bytes(5); // collation
                        byte[] data = max == 0xFFFF ? Plp() : VarBytes();
                        return new SqlValue(data == null ? null : (unicode ? Encoding.Unicode : Encoding.GetEncoding(1252)).GetString(data), "nvarchar");
                    }
                case 0x63:
                case 0x23: // NTEXT, TEXT
                    {
                        Int32(); Bytes(5);
                        int len = Int32();
                        if (len < 0) return new SqlValue(null, "nvarchar");
                        return new SqlValue((type == 0x63 ? Encoding.Unicode : Encoding.GetEncoding(1252)).GetString(Bytes(len)), "nvarchar");
                    }
                case 0xA5:
                case 0xAD: // BIGVARBINARY, BIGBINARY
                    {
                        ushort max = UInt16();
                        return new SqlValue(max == 0xFFFF ? Plp() : VarBytes(), "varbinary");
                    }
                case 0x24: // GUIDN
                    {
                        Byte(); int len = Byte();
                        return new SqlValue(len == 0 ? (object)null : new Guid(Bytes(16)).ToString(), "nvarchar");
                    }
                default:
                    throw new SqlError(8016, 16, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter type 0x" + type.ToString("X2") + " is not supported by the stand-in.");
            }
        }

        private int Days() { var b = Bytes(3); return b[0] | (b[1] << 8) | (b[2] << 16); }

        private static DateTime DateTime1900(int days, uint ticks) =>
            new DateTime(1900, 1, 1).AddDays(days).AddTicks((long)Math.Round(ticks * (TimeSpan.TicksPerSecond / 300.0)));

        private byte[] VarBytes()
        {
            ushort len = UInt16();
            return len == 0xFFFF ? null : Bytes(len);
        }

        /// <summary>Partially length-prefixed data (MS-TDS 2.2.5.2.3).</summary>
        private byte[] Plp()
        {
            ulong total = BitConverter.ToUInt64(_p, _pos);
            _pos += 8;
            if (total == ulong.MaxValue) return null;
            var data = new MemoryStream();
            while (true)
            {
                int chunk = Int32();
                if (chunk == 0) return data.ToArray();
                data.Write(_p, _pos, chunk);
                _pos += chunk;
            }
        }
    }

    internal static class Program
    {
        /// <summary>SqlServerStandIn.exe port user password [data file]: serves until the process is ended.</summary>
        private static int Main(string[] args)
        {
            if (args.Length < 3)
            {
                Console.Error.WriteLine("Aufruf: SqlServerStandIn.exe <Port> <Benutzer> <Passwort> [Datendatei]");
                return 1;
            }
            using (var server = TdsServer.Start(int.Parse(args[0], CultureInfo.InvariantCulture), args[1], args[2], args.Length > 3 ? args[3] : null))
            {
                Console.WriteLine("SQL-Server-Stand-in hört auf " + server.DataSource + " (Datenbank " + server.Database.Name
                                  + ", JTL-Version " + server.Database.JtlVersion + ", SQL-Server-Version " + server.Database.ProductVersion + ")");
                Thread.Sleep(Timeout.Infinite);
            }
            return 0;
        }
    }
}
