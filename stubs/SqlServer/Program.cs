// Stand-in for SQL Server, written for this project; it is not SQL Server and holds no data.
// It speaks TDS 7.4 (as the SqlClient of Mono's System.Data sends it, without encryption) on 127.0.0.1
// and acts as a server whose database exists but is empty: any login and database name are accepted,
// SET statements and BEGIN TRAN / COMMIT / ROLLBACK are answered as done, every stored-procedure call
// fails with error 2812 (Could not find stored procedure 'X'.) and every other statement with error 208
// (Invalid object name 'X'.) naming the statement's first object.
//
// Start:  mono SqlServerStandIn.exe --port N --log FILE     (--port 0 picks a free port)
// Prints "listening on PORT" to stdout once it accepts connections; runs until it is killed.
//
// Log format: one line per request, appended to FILE and flushed at once (line breaks in text become spaces):
//   LOGIN user=<user> database=<database>
//   SQL <batch text>[ @name=value ...]            a text batch, or a text command with parameters
//   RPC <procedure>[ @name=value[ OUTPUT] ...]    a stored-procedure call
//   TM begin | TM commit | TM rollback [savepoint] | TM save <savepoint>   transaction manager requests
//   ATTN                                          an attention (cancel)
// Values: NULL, numbers as written, bit as 0/1, 'text' (quotes doubled), 'yyyy-MM-dd HH:mm:ss.fff' dates,
// 'guid', and 0x... for binary.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;

namespace SqlServerStandIn
{
    /// <summary>
    /// Main reads --port and --log, listens on loopback and gives each accepted connection a
    /// Session on its own background thread, with spids counted up from 51. A Session reads one
    /// whole TDS message at a time, and Handle dispatches it by type to Login, Answer, Rpc or Tm,
    /// which write tokens into a Reply that Send then cuts into packets. Reader and Values decode
    /// request fields only to write the log. Sessions share just the log, serialized by logLock,
    /// and the transaction counter, which is taken with Interlocked.
    /// </summary>
    static class Program
    {
        static TextWriter log = Console.Out;
        static readonly object logLock = new object();

        static int Main(string[] args)
        {
            int port = 1433;
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                if (args[i] == "--port") port = int.Parse(args[i + 1], CultureInfo.InvariantCulture);
                else if (args[i] == "--log") log = new StreamWriter(new FileStream(args[i + 1], FileMode.Append, FileAccess.Write, FileShare.ReadWrite), new UTF8Encoding(false));
                else { Console.Error.WriteLine("usage: SqlServerStandIn.exe --port N --log FILE"); return 2; }
            }
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("listening on " + ((IPEndPoint)listener.LocalEndpoint).Port);
            Console.Out.Flush();
            for (int spid = 51; ; spid++)
            {
                var session = new Session(listener.AcceptTcpClient(), spid);
                new Thread(session.Run) { IsBackground = true }.Start();
            }
        }

        internal static void Log(string line)
        {
            line = line.Replace("\r\n", " ").Replace('\r', ' ').Replace('\n', ' ');
            lock (logLock) { log.WriteLine(line); log.Flush(); }
        }
    }

    /// <summary>One client connection: reads TDS messages and answers each one.</summary>
    sealed class Session
    {
        static readonly byte[] PreLoginReply = {
            0, 0, 21, 0, 6,   1, 0, 27, 0, 1,   2, 0, 28, 0, 1,   4, 0, 29, 0, 1,   0xFF,
            11, 0, 0x08, 0x34, 0, 0,   2 /* encryption not supported */,   0 /* no instance */,   0 /* no MARS */ };
        static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };   // SQL_Latin1_General_CP1_CI_AS
        static readonly byte[] None = new byte[0];
        static long lastTran;

        readonly TcpClient client;
        readonly Stream net;
        readonly int spid;
        int packetSize = 4096;
        long tran;

        public Session(TcpClient client, int spid)
        {
            this.client = client;
            net = client.GetStream();
            this.spid = spid;
        }

        public void Run()
        {
            try
            {
                using (client)
                {
                    byte type, status;
                    byte[] message;
                    while ((message = Read(out type, out status)) != null) Handle(type, status, message);
                }
            }
            catch (IOException) { }
            catch (SocketException) { }
            catch (ObjectDisposedException) { }
            catch (Exception e) { Console.Error.WriteLine(e); }
        }

        byte[] Read(out byte type, out byte status)
        {
            var all = new MemoryStream();
            type = status = 0;
            for (bool first = true; ; first = false)
            {
                byte[] header = ReadExact(8);
                if (header == null) return null;
                if (first) { type = header[0]; status = header[1]; }
                byte[] body = ReadExact(((header[2] << 8) | header[3]) - 8);
                if (body == null) return null;
                all.Write(body, 0, body.Length);
                if ((header[1] & 1) != 0) return all.ToArray();
            }
        }

        byte[] ReadExact(int n)
        {
            var b = new byte[n];
            for (int got = 0, r; got < n; got += r)
                if ((r = net.Read(b, got, n - got)) <= 0) return null;
            return b;
        }

        void Send(byte[] data)
        {
            int offset = 0;
            byte id = 1;
            do
            {
                int n = Math.Min(packetSize - 8, data.Length - offset);
                var p = new byte[n + 8];
                p[0] = 4;
                p[1] = (byte)(offset + n == data.Length ? 1 : 0);
                p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
                p[4] = (byte)(spid >> 8); p[5] = (byte)spid;
                p[6] = id++;
                Buffer.BlockCopy(data, offset, p, 8, n);
                net.Write(p, 0, p.Length);
                offset += n;
            } while (offset < data.Length);
            net.Flush();
        }

        void Handle(byte type, byte status, byte[] m)
        {
            if (type == 0x12) { Send(PreLoginReply); return; }
            var o = new Reply();
            if ((status & 0x18) != 0) o.Env(18, None, None);   // reset of a pooled connection acknowledged
            // Both reset flags are acknowledged, but the only state dropped is the transaction id,
            // and only for 0x08, with no ENVCHANGE ending it; SQL Server's reset also clears
            // options, temporary tables and other session state.
            if ((status & 0x08) != 0) tran = 0;
            switch (type)
            {
                case 0x10: Login(m, o); break;
                case 0x01:
                    {
                        var r = new Reader(m);
                        string text = r.Str((m.Length - r.P) / 2);
                        Program.Log("SQL " + text);
                        o.Done(0xFD, (ushort)(Answer(text, o) ? 2 : 0));
                        break;
                    }
                case 0x03: Rpc(m, o); break;
                case 0x0E: Tm(m, o); break;
                case 0x06: Program.Log("ATTN"); o.Done(0xFD, 0x20); break;
                default: o.Done(0xFD, 2); break;
            }
            Send(o.Bytes);
            // The ENVCHANGE echoes the size the login asked for, but replies are cut into packets
            // of at most 4096 bytes, and only after the login reply has gone out; SQL Server sends
            // packets of the size it announces.
            if (type == 0x10) packetSize = Math.Min(4096, BitConverter.ToInt32(m, 8));
        }

        void Login(byte[] m, Reply o)
        {
            Func<int, string> field = at => Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, at), BitConverter.ToUInt16(m, at + 2) * 2);
            string database = field(68);
            if (database == "") database = "master";
            Program.Log("LOGIN user=" + field(40) + " database=" + database);
            o.Env(1, database, "master");
            o.Env(7, Collation, None);
            o.LoginAck();
            o.Env(4, BitConverter.ToInt32(m, 8).ToString(CultureInfo.InvariantCulture), "4096");
            o.Done(0xFD, 0);
        }

        void Rpc(byte[] m, Reply o)
        {
            var r = new Reader(m);
            while (r.More)
            {
                int nameLength = r.U16(), procId = nameLength == 0xFFFF ? r.U16() : 0;
                // Only procedure ids 10 and 13 (sp_executesql and sp_prepexec) are read as
                // statements; any other id, such as those sp_prepare or sp_execute send, is logged
                // as sp_procidN and fails as a missing procedure, whereas SQL Server would run it.
                string name = procId == 10 ? "sp_executesql" : procId == 13 ? "sp_prepexec" : procId != 0 ? "sp_procid" + procId : r.Str(nameLength);
                r.U16();
                int statementAt = procId == 10 ? 0 : procId == 13 ? 2 : -1, skip = procId == 10 ? 2 : procId == 13 ? 3 : 0;   // statement, declarations (and handle)
                string statement = null;
                var args = new StringBuilder();
                try
                {
                    for (int i = 0; r.More && r.Peek < 0x80; i++)   // 0x80, 0xFE and 0xFF separate the calls of a batch
                    {
                        string parameter = r.Str(r.U8());
                        byte flags = r.U8();
                        string value = Values.Read(r);
                        if (i == statementAt) statement = value.Length > 1 && value[0] == '\'' ? value.Substring(1, value.Length - 2).Replace("''", "'") : "";
                        if (i < skip) continue;
                        args.Append(' ').Append(parameter == "" ? "" : parameter + "=").Append(value).Append((flags & 1) != 0 ? " OUTPUT" : "");
                    }
                }
                catch (Exception e) { args.Append(" (rest unread: " + e.Message + ")"); r.P = m.Length; }
                bool failed;
                if (statement != null) { Program.Log("SQL " + statement + args); failed = Answer(statement, o); }
                else { Program.Log("RPC " + name + args); MissingProcedure(name, o); failed = true; }
                if (r.More) r.U8();
                o.Done(0xFE, (ushort)((failed ? 2 : 0) | (r.More ? 1 : 0)));
            }
        }

        void Tm(byte[] m, Reply o)
        {
            var r = new Reader(m);
            int request = r.U16();
            Func<string> name = () => r.Str(r.U8() / 2);   // names are sent with their length in bytes
            switch (request)
            {
                case 5:
                    r.U8();
                    Program.Log(("TM begin " + name()).TrimEnd());
                    Begin(o);
                    break;
                case 7:
                case 8:
                    string point = name();
                    bool beginAgain = r.More && (r.U8() & 1) != 0;
                    Program.Log(((request == 7 ? "TM commit " : "TM rollback ") + point).TrimEnd());
                    if (request == 7 || point == "") End(o, (byte)(request == 7 ? 9 : 10));
                    if (beginAgain) Begin(o);
                    break;
                case 9: Program.Log("TM save " + name()); break;
                default: Program.Log("TM request " + request); break;
            }
            o.Done(0xFD, 0);
        }

        void Begin(Reply o)
        {
            // A BEGIN inside an open transaction is ignored, and the first COMMIT or ROLLBACK ends
            // the transaction, so nothing counts nesting; in SQL Server a nested BEGIN raises
            // @@TRANCOUNT and only the outermost COMMIT commits.
            if (tran != 0) return;
            tran = Interlocked.Increment(ref lastTran);
            o.Env(8, BitConverter.GetBytes(tran), None);
        }

        void End(Reply o, byte envType)
        {
            if (tran == 0) return;
            o.Env(envType, None, BitConverter.GetBytes(tran));
            tran = 0;
        }

        /// <summary>Runs a batch against the empty database: true when it ends in an error.</summary>
        bool Answer(string text, Reply o)
        {
            string t = Regex.Replace(text, @"--[^\r\n]*|/\*.*?\*/", " ", RegexOptions.Singleline);
            foreach (Match statement in Regex.Matches(t, @"[^;\r\n]+"))
            {
                string[] words = statement.Value.ToUpperInvariant().Split(new[] { ' ', '\t' }, 3, StringSplitOptions.RemoveEmptyEntries);
                if (words.Length == 0 || words[0] == "SET" || words[0] == "SAVE") continue;
                if (words[0] == "BEGIN" && words.Length > 1 && words[1].StartsWith("TRAN")) { Begin(o); continue; }
                if (words[0] == "COMMIT" || words[0] == "ROLLBACK") { End(o, (byte)(words[0] == "COMMIT" ? 9 : 10)); continue; }
                if (words[0] == "EXEC" || words[0] == "EXECUTE")
                {
                    MissingProcedure(Unquote(Regex.Match(statement.Value, @"(?i)EXEC(?:UTE)?\s+(?:@\w+\s*=\s*)?(" + Identifier + ")").Groups[1].Value), o);
                    return true;
                }
                // Statements are split at ';' and at line breaks, but FirstObject searches the
                // rest of the batch, so 'SELECT a' followed by 'FROM T' on the next line reports
                // T. SELECT 1 has no object name, so the whole statement text becomes the name,
                // where SQL Server would return a row.
                o.Error(208, 1, "Invalid object name '" + FirstObject(t.Substring(statement.Index)) + "'.");
                return true;
            }
            return false;
        }

        const string Identifier = @"(?:\[[^\]]+\]|[A-Za-z_@#][\w@#$]*)(?:\s*\.\s*(?:\[[^\]]+\]|[A-Za-z_@#][\w@#$]*))*";

        static string FirstObject(string statement)
        {
            Match m = Regex.Match(statement, @"(?i)\b(?:FROM|INTO|UPDATE|JOIN|TABLE)\s+(" + Identifier + ")");
            if (!m.Success)
                m = Regex.Match(statement, @"(?i)(?<![\w@#$])(?!(?:SELECT|INSERT|DELETE|TOP|DISTINCT|ALL|WITH|DECLARE|IF|NOT|EXISTS|TRUNCATE|DROP|ALTER|CREATE)\b)(" + Identifier + ")");
            return m.Success ? Unquote(m.Groups[1].Value) : statement.Trim();
        }

        static string Unquote(string name) => Regex.Replace(name, @"[\[\]\s]", "");

        static void MissingProcedure(string name, Reply o) => o.Error(2812, 62, "Could not find stored procedure '" + name + "'.");
    }

    /// <summary>The tokens of one reply.</summary>
    sealed class Reply
    {
        readonly MemoryStream stream = new MemoryStream();

        public byte[] Bytes => stream.ToArray();

        void Token(byte token, Action<BinaryWriter> body)
        {
            var b = new MemoryStream();
            var w = new BinaryWriter(b);
            body(w);
            w.Flush();
            stream.WriteByte(token);
            stream.Write(BitConverter.GetBytes((ushort)b.Length), 0, 2);
            b.WriteTo(stream);
        }

        static void Chars(BinaryWriter w, string s) { w.Write((byte)s.Length); w.Write(Encoding.Unicode.GetBytes(s)); }

        static void Binary(BinaryWriter w, byte[] b) { w.Write((byte)b.Length); w.Write(b); }

        public void Env(byte type, string value, string old) => Token(0xE3, w => { w.Write(type); Chars(w, value); Chars(w, old); });

        public void Env(byte type, byte[] value, byte[] old) => Token(0xE3, w => { w.Write(type); Binary(w, value); Binary(w, old); });

        /// <summary>
        /// The ack names the program SqlServerStandIn, whereas SQL Server names itself Microsoft
        /// SQL Server here.
        /// </summary>
        public void LoginAck() => Token(0xAD, w => { w.Write((byte)1); w.Write(new byte[] { 0x74, 0, 0, 4 }); Chars(w, "SqlServerStandIn"); w.Write(new byte[] { 11, 0, 0x08, 0x34 }); });

        public void Error(int number, byte state, string message) => Token(0xAA, w =>
        {
            w.Write(number); w.Write(state); w.Write((byte)16);
            w.Write((ushort)message.Length); w.Write(Encoding.Unicode.GetBytes(message));
            Chars(w, "SqlServerStandIn"); Chars(w, ""); w.Write(1);
        });

        public void Done(byte token, ushort status)
        {
            var w = new BinaryWriter(stream);
            w.Write(token); w.Write(status); w.Write((ushort)0); w.Write(0L);
            w.Flush();
        }
    }

    /// <summary>Reads a request's fields in order, after its ALL_HEADERS block.</summary>
    sealed class Reader
    {
        readonly byte[] b;
        public int P;

        public Reader(byte[] b) { this.b = b; P = BitConverter.ToInt32(b, 0); }

        public bool More => P < b.Length;
        public byte Peek => b[P];
        public byte U8() => b[P++];
        public ushort U16() { P += 2; return BitConverter.ToUInt16(b, P - 2); }
        public int I32() { P += 4; return BitConverter.ToInt32(b, P - 4); }
        public byte[] Bytes(int n) { var r = new byte[n]; Buffer.BlockCopy(b, P, r, 0, n); P += n; return r; }
        public string Str(int chars) => Encoding.Unicode.GetString(Bytes(chars * 2));

        /// <summary>A value sent in chunks (a MAX type); null for NULL.</summary>
        public byte[] Plp()
        {
            long total = BitConverter.ToInt64(Bytes(8), 0);
            if (total == -1) return null;
            var all = new MemoryStream();
            for (int n; (n = I32()) != 0; ) all.Write(Bytes(n), 0, n);
            return all.ToArray();
        }
    }

    /// <summary>Reads a parameter's type and value and writes the value as the log shows it.</summary>
    static class Values
    {
        static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        public static string Read(Reader r)
        {
            byte t = r.U8();
            int fixedLength = t == 0x30 || t == 0x32 ? 1 : t == 0x34 ? 2 : t == 0x38 || t == 0x3A || t == 0x3B || t == 0x7A ? 4 : t == 0x3C || t == 0x3D || t == 0x3E || t == 0x7F ? 8 : 0;
            if (fixedLength > 0) return Scalar(t, r.Bytes(fixedLength));
            switch (t)
            {
                case 0x1F: return "NULL";
                case 0x24: case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F:
                    {
                        r.U8();
                        int n = r.U8();
                        return n == 0 ? "NULL" : Scalar(t, r.Bytes(n));
                    }
                case 0x6A: case 0x6C:
                    {
                        r.U8(); r.U8();
                        byte scale = r.U8();
                        int n = r.U8();
                        if (n == 0) return "NULL";
                        byte[] d = r.Bytes(n), m = new byte[12];
                        Buffer.BlockCopy(d, 1, m, 0, Math.Min(12, n - 1));
                        return new decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), d[0] == 0, scale).ToString(Inv);
                    }
                case 0x28: case 0x29: case 0x2A: case 0x2B:
                    {
                        int scale = t == 0x28 ? 0 : r.U8(), n = r.U8();
                        return n == 0 ? "NULL" : Quote(Time(t, scale, r.Bytes(n)));
                    }
                case 0xA5: case 0xAD: case 0xA7: case 0xAF: case 0xE7: case 0xEF:
                    {
                        int max = r.U16();
                        if (t != 0xA5 && t != 0xAD) r.Bytes(5);
                        if (max == 0xFFFF) return Text(t, r.Plp());
                        int n = r.U16();
                        return Text(t, n == 0xFFFF ? null : r.Bytes(n));
                    }
                case 0x22: case 0x23: case 0x63:
                    {
                        r.I32();
                        if (t != 0x22) r.Bytes(5);
                        int n = r.I32();
                        return Text(t, n < 0 ? null : r.Bytes(n));
                    }
                case 0xF1:
                    if (r.U8() == 1) { r.Str(r.U8()); r.Str(r.U8()); r.Str(r.U16()); }
                    return Text(0xE7, r.Plp());
                // Other types, such as table-valued parameters, sql_variant or CLR types, are not
                // read. Rpc catches this throw, logs the rest of the message as unread and drops
                // any further calls in that message.
                default: throw new NotSupportedException("type 0x" + t.ToString("X2"));
            }
        }

        static string Scalar(byte t, byte[] b)
        {
            switch (t)
            {
                case 0x24: return Quote(new Guid(b).ToString());
                case 0x32: case 0x68: return b[0] != 0 ? "1" : "0";
                case 0x3B: case 0x3E: case 0x6D: return b.Length == 4 ? BitConverter.ToSingle(b, 0).ToString("R", Inv) : BitConverter.ToDouble(b, 0).ToString("R", Inv);
                case 0x3C: case 0x7A: case 0x6E:
                    long money = b.Length == 4 ? BitConverter.ToInt32(b, 0) : ((long)BitConverter.ToInt32(b, 0) << 32) | BitConverter.ToUInt32(b, 4);
                    return (money / 10000m).ToString(Inv);
                case 0x3A: case 0x3D: case 0x6F:
                    var day = new DateTime(1900, 1, 1);
                    day = b.Length == 4 ? day.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                                        : day.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) * 10 / 3.0));
                    return Quote(day.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv));
                default:
                    return (b.Length == 1 ? b[0] : b.Length == 2 ? BitConverter.ToInt16(b, 0) : b.Length == 4 ? BitConverter.ToInt32(b, 0) : BitConverter.ToInt64(b, 0)).ToString(Inv);
            }
        }

        /// <summary>date, time, datetime2 and datetimeoffset: a time of 10^-scale seconds, then days since 0001-01-01, then an offset in minutes.</summary>
        static string Time(byte t, int scale, byte[] b)
        {
            int timeLength = t == 0x28 ? 0 : b.Length - (t == 0x29 ? 0 : 3) - (t == 0x2B ? 2 : 0);
            long ticks = 0;
            for (int i = timeLength - 1; i >= 0; i--) ticks = ticks * 256 + b[i];
            for (int i = scale; i < 7; i++) ticks *= 10;
            if (t == 0x29) return new TimeSpan(ticks).ToString();
            var value = new DateTime(ticks).AddDays(b[timeLength] | b[timeLength + 1] << 8 | b[timeLength + 2] << 16);
            if (t == 0x28) return value.ToString("yyyy-MM-dd", Inv);
            if (t == 0x2A) return value.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv);
            short offset = BitConverter.ToInt16(b, b.Length - 2);
            return new DateTimeOffset(value.AddMinutes(offset), TimeSpan.FromMinutes(offset)).ToString("yyyy-MM-dd HH:mm:ss.fff zzz", Inv);
        }

        static string Text(byte t, byte[] b)
        {
            if (b == null) return "NULL";
            if (t == 0xA5 || t == 0xAD || t == 0x22) return "0x" + BitConverter.ToString(b).Replace("-", "");
            return Quote((t == 0xE7 || t == 0xEF || t == 0x63 ? Encoding.Unicode : Encoding.GetEncoding("iso-8859-1")).GetString(b).TrimStart('\uFEFF'));
        }

        static string Quote(string s) => "'" + s.Replace("'", "''") + "'";
    }
}
