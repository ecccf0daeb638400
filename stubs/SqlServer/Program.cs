// Stands in for Microsoft SQL Server: a small TDS 7.4 server on 127.0.0.1:1433 for the SqlClient
// of Mono. Each *.sql script in the folder given as argument becomes an in-memory SQLite database
// named after the file; SQL batches and sp_executesql calls run on it, results go back as TDS tokens.
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Numerics;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

// The databases live only in memory, so every change is lost when the process ends, unlike SQL
// Server's stored databases.
var dbs = new Dictionary<string, SqliteConnection>(StringComparer.OrdinalIgnoreCase);
foreach (var file in Directory.GetFiles(args[0], "*.sql"))
{
    var db = new SqliteConnection("Data Source=:memory:");
    db.Open();
    using var cmd = db.CreateCommand();
    cmd.CommandText = File.ReadAllText(file);
    cmd.ExecuteNonQuery();
    dbs[Path.GetFileNameWithoutExtension(file)] = db;
}
var listener = new TcpListener(IPAddress.Loopback, 1433);
listener.Start();
Console.WriteLine("SqlServer listening on 127.0.0.1:1433");
while (true)
{
    var client = listener.AcceptTcpClient();
    new Thread(() => new Session(client, dbs).Run()) { IsBackground = true }.Start();
}

class Session(TcpClient client, Dictionary<string, SqliteConnection> dbs)
{
    readonly NetworkStream net = client.GetStream();
    SqliteConnection db;
    MemoryStream outBuf = new();

    public void Run()
    {
        using (client)
        {
            try
            {
                for (byte[] msg; (msg = Read(out var type)) != null;)
                {
                    switch (type)
                    {
                        case 0x12: // PRELOGIN: version 8.0, encryption not supported
                            outBuf.Write([0, 0, 11, 0, 6, 1, 0, 17, 0, 1, 0xFF, 8, 0, 0, 0, 0, 0, 2]);
                            break;
                        case 0x10: Login(msg); break;
                        case 0x01: // SQL batch: ALL_HEADERS, then the text
                            int skip = BitConverter.ToInt32(msg);
                            Execute(Encoding.Unicode.GetString(msg, skip, msg.Length - skip), null, false);
                            break;
                        case 0x03: Rpc(msg); break;
                        // Other message types, transaction manager requests among them, get only a
                        // DONE token here; no transaction is begun, committed or rolled back as
                        // SQL Server would do.
                        default: Done(0xFD, (ushort)(type == 6 ? 0x20 : 0), 0); break; // attention, transaction requests
                    }
                    Flush();
                }
            }
            catch (Exception e) when (e is not IOException) { Console.Error.WriteLine(e); }
            catch (IOException) { }
        }
    }

    byte[] Read(out byte type)
    {
        var msg = new MemoryStream();
        type = 0;
        while (true)
        {
            var head = new byte[8];
            try { net.ReadExactly(head); } catch (EndOfStreamException) { return null; }
            type = head[0];
            var body = new byte[(head[2] << 8 | head[3]) - 8];
            net.ReadExactly(body);
            msg.Write(body);
            if ((head[1] & 1) != 0) return msg.ToArray();
        }
    }

    void Flush()
    {
        var data = outBuf.ToArray();
        outBuf = new MemoryStream();
        int pos = 0, id = 1;
        do
        {
            // Packets are always cut at 4096 bytes, although the login echoed the client's
            // requested packet size back as the new size; SQL Server uses the negotiated size.
            int n = Math.Min(4088, data.Length - pos), len = n + 8;
            net.Write([4, (byte)(pos + n == data.Length ? 1 : 0), (byte)(len >> 8), (byte)len, 0, 0, (byte)id++, 0]);
            net.Write(data, pos, n);
            pos += n;
        } while (pos < data.Length);
    }

    void Login(byte[] m)
    {
        string Str(int at) => Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, at), BitConverter.ToUInt16(m, at + 2) * 2);
        // Only the database name is read from the login; the user name and password are never
        // checked, whereas SQL Server rejects a login it cannot authenticate.
        var name = Str(68);
        if (!dbs.TryGetValue(name, out db))
        {
            Error($"Cannot open database \"{name}\" requested by the login. The login failed.", 4060);
            Done(0xFD, 2, 0);
            return;
        }
        EnvChange(1, name, "master");
        outBuf.Write([0xE3, 8, 0, 7, 5, 9, 4, 0xD0, 0, 0x34, 0]); // collation: Latin1, case-insensitive
        EnvChange(4, BitConverter.ToUInt32(m, 8).ToString(), "4096");
        var ack = new MemoryStream();
        ack.Write([1, 0x74, 0, 0, 4]);
        BVarChar(ack, "SqlServer stand-in");
        ack.Write([8, 0, 0, 0]);
        Token(0xAD, ack.ToArray());
        Done(0xFD, 0, 0);
    }

    void Rpc(byte[] m)
    {
        int p = BitConverter.ToInt32(m), nameLen = U16(m, ref p);
        var proc = nameLen == 0xFFFF ? (U16(m, ref p) == 10 ? "sp_executesql" : "") : Encoding.Unicode.GetString(m, (p += nameLen * 2) - nameLen * 2, nameLen * 2);
        p += 2;
        var args = new List<(string, object)>();
        while (p < m.Length && m[p] != 0x80 && m[p] != 0xFF)
        {
            var name = Encoding.Unicode.GetString(m, p + 1, m[p] * 2);
            p += 1 + m[p] * 2 + 1;
            args.Add((name, Value(m, ref p)));
        }
        // Only sp_executesql runs anything; any other procedure call succeeds without effect,
        // where SQL Server would run the procedure or report that it does not exist.
        if (proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            Execute((string)args[0].Item2, args.Skip(2), true);
        else
            Done(0xFF, 0, 0); // sp_reset_connection and the like: nothing to do
        outBuf.Write([0x79, 0, 0, 0, 0]); // RETURNSTATUS 0
        Done(0xFE, 0, 0);
    }

    static int U16(byte[] m, ref int p) => m[p++] | m[p++] << 8;

    // One RPC parameter: its TYPE_INFO, then its value (null for a NULL).
    object Value(byte[] m, ref int p)
    {
        byte t = m[p++];
        int len;
        switch (t)
        {
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: // INTN BITN FLTN MONEYN DATETIMN
                p++;
                len = m[p++];
                break;
            case 0x6A: case 0x6C: // DECIMALN NUMERICN
                int scale = m[p + 2];
                p += 3;
                len = m[p++];
                if (len == 0) return null;
                var mag = new BigInteger(m.AsSpan(p + 1, len - 1), true);
                var d = (decimal)mag / (decimal)Math.Pow(10, scale);
                if (m[p] == 0) d = -d;
                p += len;
                return d;
            case 0xE7: case 0xEF: case 0xA7: case 0xAF: case 0x63: case 0x23: // character types
                bool big = t == 0x63 || t == 0x23;
                p += (big ? 4 : 2) + 5;
                len = big ? BitConverter.ToInt32(m, p) : BitConverter.ToUInt16(m, p);
                p += big ? 4 : 2;
                if (len == (big ? -1 : 0xFFFF)) return null;
                p += len;
                return (t == 0xE7 || t == 0xEF || t == 0x63 ? Encoding.Unicode : Encoding.Latin1).GetString(m, p - len, len);
            default: // fixed-length types
                len = t switch { 0x30 or 0x32 => 1, 0x34 => 2, 0x38 or 0x3B or 0x3A or 0x7A => 4, _ => 8 };
                break;
        }
        p += len;
        if (len == 0) return null;
        var v = m.AsSpan(p - len, len);
        switch (t)
        {
            case 0x68: case 0x32: return v[0] != 0;
            case 0x6D: case 0x3B: case 0x3E: return len == 4 ? BitConverter.ToSingle(v) : BitConverter.ToDouble(v);
            case 0x6E: case 0x3C: case 0x7A:
                return (len == 4 ? BitConverter.ToInt32(v) : (long)BitConverter.ToInt32(v) << 32 | BitConverter.ToUInt32(v[4..])) / 10000m;
            case 0x6F: case 0x3D: case 0x3A:
                return len == 4 ? new DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(v)).AddMinutes(BitConverter.ToUInt16(v[2..]))
                    : new DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(v)).AddMilliseconds(BitConverter.ToUInt32(v[4..]) / 0.3);
            default: return len switch { 1 => v[0], 2 => BitConverter.ToInt16(v), 4 => BitConverter.ToInt32(v), _ => BitConverter.ToInt64(v) };
        }
    }

    // T-SQL that SQLite reads otherwise: DELETE without FROM.
    static string Translate(string sql) =>
        Regex.Replace(sql, @"^\s*DELETE\s+(?!FROM\s)", "DELETE FROM ", RegexOptions.IgnoreCase);

    void Execute(string sql, IEnumerable<(string, object)> args, bool inProc)
    {
        byte done = inProc ? (byte)0xFF : (byte)0xFD;
        var sets = new List<(string[] names, string[] decl, List<object[]> rows)>();
        int affected;
        lock (db)
        {
            try
            {
                using var cmd = db.CreateCommand();
                // Apart from DELETE without FROM, the text goes to SQLite unchanged, so T-SQL that
                // SQLite does not accept fails here even though SQL Server would run it.
                cmd.CommandText = Translate(sql);
                foreach (var (name, val) in args ?? [])
                    cmd.Parameters.AddWithValue(name, val switch
                    {
                        null => DBNull.Value,
                        decimal d => (double)d,
                        DateTime t => t.ToString("yyyy-MM-dd HH:mm:ss.fff"),
                        _ => val
                    });
                using var r = cmd.ExecuteReader();
                do
                {
                    if (r.FieldCount == 0) continue;
                    var set = (new string[r.FieldCount], new string[r.FieldCount], new List<object[]>());
                    for (int i = 0; i < r.FieldCount; i++) (set.Item1[i], set.Item2[i]) = (r.GetName(i), r.GetDataTypeName(i));
                    while (r.Read())
                    {
                        var row = new object[r.FieldCount];
                        r.GetValues(row);
                        set.Item3.Add(row);
                    }
                    sets.Add(set);
                } while (r.NextResult());
                affected = r.RecordsAffected;
            }
            catch (SqliteException e)
            {
                // Every SQLite failure is reported as error number 50000 with state 1 and severity
                // 16, not with the number SQL Server would give for that error.
                Error(e.Message, 50000);
                Done(done, 2, 0);
                return;
            }
        }
        foreach (var (names, decl, rows) in sets)
            Result(names, decl, rows, done);
        if (sets.Count == 0) Done(done, 0x10, Math.Max(affected, 0), 0xC3);
    }

    // COLMETADATA, ROW tokens and DONE for one result set; column types come from the declared types.
    void Result(string[] names, string[] decl, List<object[]> rows, byte done)
    {
        var types = new byte[names.Length];
        var w = new BinaryWriter(outBuf);
        w.Write((byte)0x81);
        w.Write((ushort)names.Length);
        for (int i = 0; i < names.Length; i++)
        {
            var d = decl[i].ToLowerInvariant();
            var first = rows.Select(r => r[i]).FirstOrDefault(v => v is not DBNull);
            types[i] = d.Contains("int") || d == "" && first is long ? (byte)0x26
                : d.Contains("bit") ? (byte)0x68 : d.Contains("money") ? (byte)0x6E
                : d.Contains("date") ? (byte)0x6F : d.Contains("real") || d.Contains("floa") || d.Contains("doub") || d == "" && first is double ? (byte)0x6D
                : (byte)0xE7;
            w.Write(0);
            w.Write((ushort)1); // nullable
            w.Write(types[i]);
            if (types[i] == 0xE7)
            {
                w.Write((ushort)8000);
                w.Write([9, 4, 0xD0, 0, 0x34]);
            }
            else w.Write((byte)(types[i] == 0x68 ? 1 : types[i] == 0x26 && d != "bigint" ? 4 : 8));
            BVarChar(outBuf, names[i]);
        }
        foreach (var row in rows)
        {
            w.Write((byte)0xD1);
            for (int i = 0; i < row.Length; i++)
            {
                var v = row[i];
                if (types[i] == 0xE7)
                {
                    var s = v is DBNull ? null : Encoding.Unicode.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture));
                    w.Write((ushort)(s?.Length ?? 0xFFFF));
                    if (s != null) w.Write(s);
                    continue;
                }
                if (v is DBNull) { w.Write((byte)0); continue; }
                switch (types[i])
                {
                    case 0x26:
                        if (decl[i].ToLowerInvariant() == "bigint") { w.Write((byte)8); w.Write(Convert.ToInt64(v)); }
                        else { w.Write((byte)4); w.Write(Convert.ToInt32(v)); }
                        break;
                    case 0x68: w.Write((byte)1); w.Write(Convert.ToBoolean(v)); break;
                    case 0x6D: w.Write((byte)8); w.Write(Convert.ToDouble(v)); break;
                    case 0x6E:
                        var money = (long)(Convert.ToDecimal(v, CultureInfo.InvariantCulture) * 10000);
                        w.Write((byte)8); w.Write((int)(money >> 32)); w.Write((uint)money);
                        break;
                    case 0x6F:
                        var t = DateTime.Parse(Convert.ToString(v, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture);
                        w.Write((byte)8); w.Write((t.Date - new DateTime(1900, 1, 1)).Days);
                        w.Write((uint)Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3));
                        break;
                }
            }
        }
        Done(done, 0x10, rows.Count);
    }

    // curCmd 0xC1 (SELECT) marks a row count; any other marks rows affected
    void Done(byte token, ushort status, int count, ushort curCmd = 0xC1)
    {
        var w = new BinaryWriter(outBuf);
        w.Write(token); w.Write(status); w.Write(curCmd); w.Write((long)count);
    }

    void Error(string text, int number)
    {
        var e = new MemoryStream();
        var w = new BinaryWriter(e);
        w.Write(number); w.Write((byte)1); w.Write((byte)16);
        w.Write((ushort)text.Length); w.Write(Encoding.Unicode.GetBytes(text));
        BVarChar(e, "127.0.0.1"); BVarChar(e, ""); w.Write(1);
        Token(0xAA, e.ToArray());
    }

    void EnvChange(byte type, string now, string old)
    {
        var e = new MemoryStream();
        e.WriteByte(type);
        BVarChar(e, now);
        BVarChar(e, old);
        Token(0xE3, e.ToArray());
    }

    void Token(byte token, byte[] data)
    {
        outBuf.WriteByte(token);
        outBuf.Write(BitConverter.GetBytes((ushort)data.Length));
        outBuf.Write(data);
    }

    static void BVarChar(Stream s, string text)
    {
        s.WriteByte((byte)text.Length);
        s.Write(Encoding.Unicode.GetBytes(text));
    }
}
