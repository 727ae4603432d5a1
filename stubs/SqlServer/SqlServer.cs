// Stand-in for SQL Server, for the program's SqlClient calls and the server scan. It is started as
// "mono SqlServer.exe <server name> <login> <password>" and plays the one server of that name, whose
// msdb packages are the *.dts files in $DTS_SERVERS/<server name>/ (the DTS runtime stand-in loads
// and saves packages in the same folder).
// What it does: listens on 127.0.0.1 port 1433 and speaks enough TDS 7.4 for SqlClient: pre-login
// (encryption not supported), a SQL login checked against the one it was started with (else error
// 18456), and the batch "EXEC sp_enum_dtspackages", answered with name, id, versionid, description,
// createdate and owner of each package file, read afresh at each call from the file's unindented
// header lines ("Package: ...", "PackageID: {...}", "VersionID: {...}", "CreationDate: yyyy-MM-dd
// HH:mm:ss", "Description: ...", optional "Owner: ..."). Any other batch or request gets error 2812;
// an attention gets its acknowledgement. It also answers the SQL Server browser request on
// 127.0.0.1 UDP port 1434 with its name.
// What it does not do: encryption, Windows (SSPI) logins, any other SQL, databases, transactions,
// MARS, named instances.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;

static class SqlServer
{
    static string serverName, login, password, store;
    // SQL_Latin1_General_CP1_CI_AS: LCID 0x0409 with its flags, sort id 52.
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    static int Main(string[] args)
    {
        string servers = Environment.GetEnvironmentVariable("DTS_SERVERS");
        if (args.Length != 3 || string.IsNullOrEmpty(servers))
        {
            Console.Error.WriteLine("usage: DTS_SERVERS=<folder of servers> mono SqlServer.exe <server name> <login> <password>");
            return 2;
        }
        serverName = args[0]; login = args[1]; password = args[2];
        store = Path.Combine(servers, serverName);
        var listener = new TcpListener(IPAddress.Loopback, 1433);
        listener.Start();
        var browser = new UdpClient(new IPEndPoint(IPAddress.Loopback, 1434));
        new Thread(() => Browse(browser)) { IsBackground = true }.Start();
        Console.WriteLine("listening on 127.0.0.1:1433 (TDS) and 127.0.0.1:1434 (browser) as " + serverName + ", packages in " + store);
        Console.Out.Flush();
        while (true)
        {
            TcpClient client = listener.AcceptTcpClient();
            new Thread(() => Serve(client)) { IsBackground = true }.Start();
        }
    }

    // SQL Server browser: CLNT_BCAST_EX (2) and CLNT_UCAST_EX (3) get SVR_RESP (5) naming this server.
    static void Browse(UdpClient udp)
    {
        byte[] text = Encoding.ASCII.GetBytes("ServerName;" + serverName + ";InstanceName;MSSQLSERVER;IsClustered;No;Version;8.00.2039;tcp;1433;;");
        byte[] reply = new byte[] { 5, (byte)text.Length, (byte)(text.Length >> 8) }.Concat(text).ToArray();
        while (true)
        {
            var from = new IPEndPoint(IPAddress.Any, 0);
            byte[] request;
            try { request = udp.Receive(ref from); } catch (SocketException) { continue; }
            if (request.Length > 0 && (request[0] == 2 || request[0] == 3)) udp.Send(reply, reply.Length, from);
        }
    }

    // One connection: reads TDS messages and answers each until the client goes away.
    static void Serve(TcpClient client)
    {
        using (client)
        {
            try
            {
                Stream s = client.GetStream();
                int packetSize = 4096, type;
                bool loggedIn = false;
                byte[] m;
                while ((m = ReadMessage(s, out type)) != null)
                {
                    var r = new BinaryWriter(new MemoryStream(), Encoding.Unicode);
                    if (type == 0x12) PreLogin(r);
                    else if (type == 0x10)
                    {
                        loggedIn = Login(r, m, ref packetSize);
                        Send(s, r, 4096);
                        if (!loggedIn) break;
                        continue;
                    }
                    else if (!loggedIn) break;
                    else if (type == 0x01) Batch(r, Encoding.Unicode.GetString(m, BitConverter.ToInt32(m, 0), m.Length - BitConverter.ToInt32(m, 0)));
                    else if (type == 0x06) Done(r, 0x20, 0, 0);
                    else if (type == 0x03) NoProcedure(r, RpcName(m));
                    else break;
                    Send(s, r, packetSize);
                }
            }
            catch (Exception e)
            {
                if (!(e is IOException || e is SocketException)) Console.Error.WriteLine(e);
            }
        }
    }

    // Pre-login answer: version 8.0.2039, encryption not supported (2), instance ok, no MARS.
    static void PreLogin(BinaryWriter r)
    {
        byte[][] options = { new byte[] { 8, 0, 0x07, 0xF7, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[] { 0 } };
        byte[] tokens = { 0, 1, 2, 4 };
        int offset = options.Length * 5 + 1;
        for (int i = 0; i < options.Length; i++)
        {
            r.Write(tokens[i]);
            r.Write(new[] { (byte)(offset >> 8), (byte)offset, (byte)0, (byte)options[i].Length });
            offset += options[i].Length;
        }
        r.Write((byte)0xFF);
        foreach (byte[] o in options) r.Write(o);
    }

    // LOGIN7: user and password (the password is sent with nibbles swapped and xor 0xA5).
    static bool Login(BinaryWriter r, byte[] m, ref int packetSize)
    {
        string user = Field(m, 40);
        byte[] pwd = Encoding.Unicode.GetBytes(Field(m, 44));
        for (int i = 0; i < pwd.Length; i++) { int b = pwd[i] ^ 0xA5; pwd[i] = (byte)((b << 4 | b >> 4) & 0xFF); }
        if (!string.Equals(user, login, StringComparison.OrdinalIgnoreCase) || Encoding.Unicode.GetString(pwd) != password)
        {
            Error(r, 18456, 1, 14, "Login failed for user '" + user + "'.");
            Done(r, 0x02, 0, 0);
            return false;
        }
        int requested = BitConverter.ToInt32(m, 8);
        if (requested >= 512 && requested <= 32767) packetSize = requested;
        string database = Field(m, 68);
        EnvChange(r, 1, database == "" ? "master" : database, "master");
        Token(r, 0xE3, w => { w.Write((byte)7); w.Write((byte)5); w.Write(Collation); w.Write((byte)0); });
        Token(r, 0xAD, w =>
        {
            w.Write((byte)1);
            w.Write(new byte[] { 0x74, 0, 0, 4 });
            BVarChar(w, "SQL Server stand-in");
            w.Write(new byte[] { 8, 0, 0x07, 0xF7 });
        });
        EnvChange(r, 4, packetSize.ToString(), "4096");
        Done(r, 0, 0, 0);
        return true;
    }

    static void Batch(BinaryWriter r, string sql)
    {
        if (!Regex.IsMatch(sql, @"^\s*exec(ute)?\s+sp_enum_dtspackages\s*;?\s*$", RegexOptions.IgnoreCase))
        {
            NoProcedure(r, Regex.Replace(sql.Trim(), @"^exec(ute)?\s+", "", RegexOptions.IgnoreCase).Split(' ', '\t', '\r', '\n')[0]);
            return;
        }
        string[] names = { "name", "id", "versionid", "description", "createdate", "owner" };
        r.Write((byte)0x81);
        r.Write((ushort)names.Length);
        foreach (string name in names)
        {
            r.Write(0);                 // user type
            r.Write((ushort)1);         // nullable
            if (name == "id" || name == "versionid") r.Write(new byte[] { 0x24, 16 });                // GUIDN
            else if (name == "createdate") r.Write(new byte[] { 0x6F, 8 });                            // DATETIMN
            else { r.Write((byte)0xE7); r.Write((ushort)(name == "description" ? 510 : 256)); r.Write(Collation); } // NVARCHAR
            BVarChar(r, name);
        }
        ulong rows = 0;
        foreach (Package p in Packages())
        {
            r.Write((byte)0xD1);
            NVarChar(r, p.Name);
            r.Write((byte)16); r.Write(p.Id.ToByteArray());
            r.Write((byte)16); r.Write(p.VersionId.ToByteArray());
            NVarChar(r, p.Description);
            r.Write((byte)8);
            r.Write((int)(p.Created.Date - new DateTime(1900, 1, 1)).TotalDays);
            r.Write((uint)Math.Round(p.Created.TimeOfDay.TotalMilliseconds * 0.3));
            NVarChar(r, p.Owner);
            rows++;
        }
        Done(r, 0x10, 0xC1, rows);
    }

    class Package
    {
        public string Name, Description, Owner;
        public Guid Id, VersionId;
        public DateTime Created;
    }

    // The header of each package file in the store, sorted by package name; a file without a
    // readable header is skipped.
    static List<Package> Packages()
    {
        var list = new List<Package>();
        if (!Directory.Exists(store)) return list;
        foreach (string file in Directory.GetFiles(store, "*.dts"))
        {
            var h = new Dictionary<string, string> { { "Description", "" }, { "Owner", "sa" } };
            var seen = new HashSet<string>();
            foreach (string line in File.ReadAllLines(file))
            {
                int colon = line.IndexOf(':');
                if (line.Length == 0 || char.IsWhiteSpace(line[0]) || colon < 0) continue;
                string key = line.Substring(0, colon), value = line.Substring(colon + 1);
                if (seen.Add(key)) h[key] = value.StartsWith(" ") ? value.Substring(1) : value;
            }
            var p = new Package { Description = h["Description"], Owner = h["Owner"] };
            if (h.TryGetValue("Package", out p.Name) && h.ContainsKey("PackageID") && Guid.TryParse(h["PackageID"], out p.Id)
                && h.ContainsKey("VersionID") && Guid.TryParse(h["VersionID"], out p.VersionId) && h.ContainsKey("CreationDate")
                && DateTime.TryParseExact(h["CreationDate"], "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, out p.Created))
                list.Add(p);
            else
                Console.Error.WriteLine("skipped " + file + ": no readable package header");
        }
        return list.OrderBy(p => p.Name, StringComparer.OrdinalIgnoreCase).ToList();
    }

    static void NoProcedure(BinaryWriter r, string name)
    {
        Error(r, 2812, 62, 16, "Could not find stored procedure '" + name + "'.");
        Done(r, 0x02, 0, 0);
    }

    // Name of the procedure an RPC request calls (after its ALL_HEADERS).
    static string RpcName(byte[] m)
    {
        int at = BitConverter.ToInt32(m, 0), length = BitConverter.ToUInt16(m, at);
        return length == 0xFFFF ? "#" + BitConverter.ToUInt16(m, at + 2) : Encoding.Unicode.GetString(m, at + 2, length * 2);
    }

    static string Field(byte[] m, int at)
    {
        return Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, at), BitConverter.ToUInt16(m, at + 2) * 2);
    }

    static void Error(BinaryWriter r, int number, byte state, byte severity, string message)
    {
        Token(r, 0xAA, w =>
        {
            w.Write(number); w.Write(state); w.Write(severity);
            w.Write((ushort)message.Length); w.Write(Encoding.Unicode.GetBytes(message));
            BVarChar(w, serverName); BVarChar(w, ""); w.Write(1);
        });
    }

    static void Done(BinaryWriter r, ushort status, ushort command, ulong rows)
    {
        r.Write((byte)0xFD); r.Write(status); r.Write(command); r.Write(rows);
    }

    static void EnvChange(BinaryWriter r, byte type, string value, string old)
    {
        Token(r, 0xE3, w => { w.Write(type); BVarChar(w, value); BVarChar(w, old); });
    }

    // A token with a two-byte length before its body.
    static void Token(BinaryWriter r, byte token, Action<BinaryWriter> body)
    {
        var w = new BinaryWriter(new MemoryStream(), Encoding.Unicode);
        body(w);
        byte[] b = ((MemoryStream)w.BaseStream).ToArray();
        r.Write(token); r.Write((ushort)b.Length); r.Write(b);
    }

    static void BVarChar(BinaryWriter w, string s)
    {
        w.Write((byte)s.Length); w.Write(Encoding.Unicode.GetBytes(s));
    }

    static void NVarChar(BinaryWriter w, string s)
    {
        byte[] b = Encoding.Unicode.GetBytes(s);
        w.Write((ushort)b.Length); w.Write(b);
    }

    // Reads one message (its packets up to end of message); null when the client has gone.
    static byte[] ReadMessage(Stream s, out int type)
    {
        var body = new MemoryStream();
        byte[] header = new byte[8];
        type = 0;
        do
        {
            if (!ReadFull(s, header)) return null;
            type = header[0];
            byte[] part = new byte[(header[2] << 8 | header[3]) - 8];
            if (!ReadFull(s, part)) return null;
            body.Write(part, 0, part.Length);
        } while ((header[1] & 1) == 0);
        return body.ToArray();
    }

    static bool ReadFull(Stream s, byte[] b)
    {
        for (int n = 0, got; n < b.Length; n += got)
            if ((got = s.Read(b, n, b.Length - n)) <= 0) return false;
        return true;
    }

    // Sends the answer as tabular-result packets (type 4) of at most packetSize bytes.
    static void Send(Stream s, BinaryWriter r, int packetSize)
    {
        byte[] data = ((MemoryStream)r.BaseStream).ToArray();
        int offset = 0;
        byte id = 1;
        do
        {
            int n = Math.Min(packetSize - 8, data.Length - offset);
            byte[] packet = new byte[n + 8];
            packet[0] = 4;
            packet[1] = (byte)(offset + n == data.Length ? 1 : 0);
            packet[2] = (byte)((n + 8) >> 8); packet[3] = (byte)(n + 8);
            packet[6] = id++;
            Buffer.BlockCopy(data, offset, packet, 8, n);
            s.Write(packet, 0, packet.Length);
            offset += n;
        } while (offset < data.Length);
    }
}
