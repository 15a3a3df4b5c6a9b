// Stand-in for Microsoft SQL Server: speaks TDS on 127.0.0.1 and runs the work on SQLite.
// This file: the TDS wire protocol (PRELOGIN, LOGIN7, SQL batch, RPC, transactions, attention, tokens).
using System.Net.Sockets;
using System.Text;

class Tds
{
    readonly NetworkStream ns;
    int packetSize = 4096;
    readonly Session s;
    MemoryStream buf = new MemoryStream();
    bool inRpc;

    public Tds(TcpClient c, Session session) { ns = c?.GetStream(); s = session; s.Out = this; }
    public List<string> Errors = new();
    public void Clear() { buf = new MemoryStream(); Errors.Clear(); }

    byte[] ReadMessage(out int type, out bool reset)
    {
        var ms = new MemoryStream(); type = -1; reset = false;
        var h = new byte[8];
        while (true)
        {
            if (!ReadFull(h, 8)) return null;
            type = h[0];
            if ((h[1] & 0x08) != 0) reset = true;
            int len = (h[2] << 8) | h[3];
            var body = new byte[len - 8];
            if (!ReadFull(body, body.Length)) return null;
            ms.Write(body);
            if ((h[1] & 1) != 0) return ms.ToArray();
        }
    }

    bool ReadFull(byte[] b, int n)
    {
        int o = 0;
        while (o < n) { int r = ns.Read(b, o, n - o); if (r <= 0) return false; o += r; }
        return true;
    }

    void Send(int type)
    {
        var data = buf.ToArray(); buf = new MemoryStream();
        int o = 0, id = 1, max = packetSize - 8;
        do
        {
            int n = Math.Min(max, data.Length - o);
            bool last = o + n >= data.Length;
            var p = new byte[n + 8];
            p[0] = (byte)type; p[1] = (byte)(last ? 1 : 0); p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
            p[6] = (byte)id++;
            Array.Copy(data, o, p, 8, n);
            ns.Write(p);
            o += n;
        } while (o < data.Length);
    }

    readonly object gate = new();
    bool busy;
    public volatile int Attn;

    // a reader thread takes the client's messages, so that an attention can stop the running request
    public void Run()
    {
        var queue = new System.Collections.Concurrent.BlockingCollection<(int, byte[], bool)>();
        new Thread(() =>
        {
            try
            {
                while (true)
                {
                    var msg = ReadMessage(out int t, out bool r);
                    if (msg == null) break;
                    if (t == 6)
                        lock (gate)
                        {
                            if (busy) { Attn++; SQLitePCL.raw.sqlite3_interrupt(s.Db.Handle); }
                            else { buf = new MemoryStream(); Done(0xFD, 0x20, 0, false); Send(4); }
                        }
                    else queue.Add((t, msg, r));
                }
            }
            catch (Exception) { }
            queue.CompleteAdding();
        }) { IsBackground = true }.Start();
        foreach (var (type, m, reset) in queue.GetConsumingEnumerable())
        {
            lock (gate) busy = true;
            try
            {
                if (reset) s.Reset();
                switch (type)
                {
                    case 0x12: PreLogin(); break;
                    case 0x10: Login(m); break;
                    case 0x01: Batch(m); break;
                    case 0x03: Rpc(m); break;
                    case 0x0E: TranMgr(m); break;
                    default: Error(0, "Unsupported TDS packet " + type); Done(0xFD, 2, 0, false); break;
                }
            }
            catch (Exception e)
            {
                Console.Error.WriteLine(e);
                buf = new MemoryStream();
                Error(50000, e.Message); Done(0xFD, 2, 0, false);
            }
            lock (gate)
            {
                busy = false;
                if (Attn > 0) { Attn = 0; buf = new MemoryStream(); Done(0xFD, 0x20, 0, false); }
                Send(4);
            }
        }
    }

    void PreLogin()
    {
        // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS
        var opts = new (byte tok, byte[] data)[] {
            (0, new byte[] { 16, 0, 0x10, 0x00, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }),
            (3, new byte[0]), (4, new byte[] { 0 }) };
        int off = opts.Length * 5 + 1;
        foreach (var o in opts) { buf.WriteByte(o.tok); U16BE(off); U16BE(o.data.Length); off += o.data.Length; }
        buf.WriteByte(0xFF);
        foreach (var o in opts) buf.Write(o.data);
    }

    void Login(byte[] m)
    {
        int ps = BitConverter.ToInt32(m, 8);
        string Str(int at) { int o = BitConverter.ToUInt16(m, at), n = BitConverter.ToUInt16(m, at + 2); return Encoding.Unicode.GetString(m, o, n * 2); }
        string db = Str(68);
        if (db == "") db = "JalveRo";
        s.Database = db;
        EnvChange(1, B(db), B("master"));
        Info(5701, "Changed database context to '" + db + "'.");
        var coll = new MemoryStream(); coll.WriteByte(5); coll.Write(Collation); coll.WriteByte(0);
        buf.WriteByte(0xE3); U16(coll.Length + 1); buf.WriteByte(7); buf.Write(coll.ToArray());
        if (ps >= 512 && ps <= 32767) packetSize = ps;
        EnvChange(4, B(packetSize.ToString()), B("4096"));
        var ack = new MemoryStream();
        ack.WriteByte(1); ack.Write(new byte[] { 0x74, 0, 0, 4 }); ack.Write(B("Microsoft SQL Server")); ack.Write(new byte[] { 16, 0, 0x10, 0 });
        buf.WriteByte(0xAD); U16((int)ack.Length); buf.Write(ack.ToArray());
        Done(0xFD, 0, 0, false);
    }

    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    static byte[] B(string v) { var b = Encoding.Unicode.GetBytes(v); var r = new byte[b.Length + 1]; r[0] = (byte)v.Length; b.CopyTo(r, 1); return r; }

    void EnvChange(int type, byte[] nv, byte[] ov)
    {
        buf.WriteByte(0xE3); U16(1 + nv.Length + ov.Length); buf.WriteByte((byte)type); buf.Write(nv); buf.Write(ov);
    }

    static int SkipHeaders(byte[] m) => BitConverter.ToInt32(m, 0);

    void Batch(byte[] m)
    {
        int o = SkipHeaders(m);
        string sql = Encoding.Unicode.GetString(m, o, m.Length - o);
        inRpc = false;
        s.RunBatch(sql, null);
        Done(0xFD, 0, 0, false);
    }

    void TranMgr(byte[] m)
    {
        int o = SkipHeaders(m);
        int req = BitConverter.ToUInt16(m, o);
        inRpc = false;
        if (req == 5) s.BeginTran();
        else if (req == 7) s.CommitTran(true);
        else if (req == 8) s.RollbackTran();
        Done(0xFD, 0, 0, false);
    }

    public void TranEnv(int type, long id)
    {
        var d = new byte[9]; d[0] = 8; BitConverter.GetBytes(id).CopyTo(d, 1);
        if (type == 8) EnvChange(8, d, new byte[] { 0 }); else EnvChange(type, new byte[] { 0 }, d);
    }

    // ---- RPC ----
    void Rpc(byte[] m)
    {
        int o = SkipHeaders(m);
        inRpc = true;
        while (o < m.Length)
        {
            string name; int nl = BitConverter.ToUInt16(m, o); o += 2;
            if (nl == 0xFFFF) { int id = BitConverter.ToUInt16(m, o); o += 2; name = id == 10 ? "sp_executesql" : "#" + id; }
            else { name = Encoding.Unicode.GetString(m, o, nl * 2); o += nl * 2; }
            o += 2; // option flags
            var ps = new List<RpcParam>();
            while (o < m.Length && m[o] != 0x80 && m[o] != 0xFF && m[o] != 0xFE)
            {
                var p = new RpcParam();
                int l = m[o++]; p.Name = Encoding.Unicode.GetString(m, o, l * 2); o += l * 2;
                p.Output = (m[o++] & 1) != 0;
                p.Value = ReadTyped(m, ref o, out p.Type);
                ps.Add(p);
            }
            try { s.RunRpc(name, ps); }
            catch (SqlError e) { Error(e.Number, e.Message); Done(0xFE, 2, 0, false); }
            if (o < m.Length) o++;
        }
        inRpc = false;
    }

    static object ReadTyped(byte[] m, ref int o, out string type)
    {
        int t = m[o++];
        switch (t)
        {
            case 0x26: { int ml = m[o++]; type = ml == 8 ? "bigint" : ml == 2 ? "smallint" : ml == 1 ? "tinyint" : "int"; int l = m[o++]; object v = l == 0 ? null : l == 1 ? m[o] : l == 2 ? BitConverter.ToInt16(m, o) : l == 4 ? BitConverter.ToInt32(m, o) : (object)BitConverter.ToInt64(m, o); o += l; return v == null ? null : Convert.ToInt64(v); }
            case 0x38: type = "int"; o += 4; return (long)BitConverter.ToInt32(m, o - 4);
            case 0x34: type = "smallint"; o += 2; return (long)BitConverter.ToInt16(m, o - 2);
            case 0x30: type = "tinyint"; o += 1; return (long)m[o - 1];
            case 0x7F: type = "bigint"; o += 8; return BitConverter.ToInt64(m, o - 8);
            case 0x32: type = "bit"; o += 1; return (long)m[o - 1];
            case 0x68: { o++; type = "bit"; int l = m[o++]; object v = l == 0 ? null : (long)m[o]; o += l; return v; }
            case 0x6D: { int ml = m[o++]; type = ml == 4 ? "real" : "float"; int l = m[o++]; object v = l == 0 ? null : l == 4 ? BitConverter.ToSingle(m, o) : BitConverter.ToDouble(m, o); o += l; return v == null ? null : Convert.ToDouble(v); }
            case 0x6E: { o++; type = "money"; int l = m[o++]; object v = null; if (l == 8) v = ((long)BitConverter.ToInt32(m, o) << 32 | BitConverter.ToUInt32(m, o + 4)) / 10000m; else if (l == 4) v = BitConverter.ToInt32(m, o) / 10000m; o += l; return v; }
            case 0x6F: { o++; type = "datetime"; int l = m[o++]; object v = null; if (l == 8) v = new DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(m, o)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(m, o + 4) * 10 / 3.0)); else if (l == 4) v = new DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(m, o)).AddMinutes(BitConverter.ToUInt16(m, o + 2)); o += l; return v; }
            case 0x6A: case 0x6C:
                {
                    o++; int prec = m[o++], scale = m[o++]; type = "decimal(" + prec + "," + scale + ")";
                    int l = m[o++]; if (l == 0) return null;
                    bool pos = m[o] == 1; var mag = new byte[17]; Array.Copy(m, o + 1, mag, 0, l - 1); o += l;
                    var bi = new System.Numerics.BigInteger(mag);
                    decimal d = (decimal)bi / (decimal)Math.Pow(10, scale);
                    return pos ? d : -d;
                }
            case 0xE7: case 0xA7: case 0xEF: case 0xAF:
                {
                    int ml = BitConverter.ToUInt16(m, o); o += 2 + 5;
                    bool uni = t == 0xE7 || t == 0xEF;
                    type = (uni ? "nvarchar" : "varchar");
                    byte[] data;
                    if (ml == 0xFFFF) data = ReadPlp(m, ref o);
                    else { int l = BitConverter.ToUInt16(m, o); o += 2; if (l == 0xFFFF) return null; data = m[o..(o + l)]; o += l; }
                    if (data == null) return null;
                    return uni ? Encoding.Unicode.GetString(data) : Encoding.Latin1.GetString(data);
                }
            case 0x63: case 0x23:
                {
                    o += 4 + 5; type = "text"; int l = BitConverter.ToInt32(m, o); o += 4; if (l == -1) return null;
                    var v = t == 0x63 ? Encoding.Unicode.GetString(m, o, l) : Encoding.Latin1.GetString(m, o, l); o += l; return v;
                }
            case 0xA5: case 0xAD:
                {
                    int ml = BitConverter.ToUInt16(m, o); o += 2; type = "varbinary";
                    if (ml == 0xFFFF) return ReadPlp(m, ref o);
                    int l = BitConverter.ToUInt16(m, o); o += 2; if (l == 0xFFFF) return null; var v = m[o..(o + l)]; o += l; return v;
                }
            case 0x22: { o += 4; type = "image"; int l = BitConverter.ToInt32(m, o); o += 4; if (l == -1) return null; var v = m[o..(o + l)]; o += l; return v; }
            case 0x24: { o++; type = "uniqueidentifier"; int l = m[o++]; if (l == 0) return null; var v = new Guid(m[o..(o + 16)]).ToString().ToUpper(); o += l; return v; }
            case 0x28: { type = "datetime"; int l = m[o++]; if (l == 0) return null; int days = m[o] | m[o + 1] << 8 | m[o + 2] << 16; o += 3; return new DateTime(1, 1, 1).AddDays(days); }
            case 0x2A:
                {
                    int sc = m[o++]; type = "datetime"; int l = m[o++]; if (l == 0) return null;
                    long ticks = 0; for (int i = l - 4; i >= 0; i--) ticks = ticks << 8 | m[o + i];
                    int days = m[o + l - 3] | m[o + l - 2] << 8 | m[o + l - 1] << 16; o += l;
                    return new DateTime(1, 1, 1).AddDays(days).AddTicks(ticks * (long)Math.Pow(10, 7 - sc));
                }
            default: throw new Exception("Unsupported parameter type 0x" + t.ToString("X"));
        }
    }

    static byte[] ReadPlp(byte[] m, ref int o)
    {
        ulong total = BitConverter.ToUInt64(m, o); o += 8;
        if (total == ulong.MaxValue) return null;
        var ms = new MemoryStream();
        while (true) { int l = BitConverter.ToInt32(m, o); o += 4; if (l == 0) break; ms.Write(m, o, l); o += l; }
        return ms.ToArray();
    }

    // ---- output tokens ----
    void U16(long v) { buf.WriteByte((byte)v); buf.WriteByte((byte)(v >> 8)); }
    void U16BE(int v) { buf.WriteByte((byte)(v >> 8)); buf.WriteByte((byte)v); }
    void I32(int v) => buf.Write(BitConverter.GetBytes(v));

    public void Done(int token, int status, long count, bool more, int cmd = 0)
    {
        buf.WriteByte((byte)token); U16(status | (more ? 1 : 0)); U16(cmd); buf.Write(BitConverter.GetBytes(count));
    }

    // called by the interpreter after each statement
    public void StatementDone(long count, bool hasCount, bool inProc, bool select = false)
    {
        int st = hasCount ? 0x10 : 0;
        Done(inProc || inRpc ? 0xFF : 0xFD, st, hasCount ? count : 0, true, select ? 0xC1 : 0xC5);
    }

    public void ProcDone(int? ret) { if (ret.HasValue) { buf.WriteByte(0x79); I32(ret.Value); } }
    public void RpcEnd() => Done(0xFE, 0, 0, false);

    void Msg(int token, int number, string text, int cls)
    {
        var b = new MemoryStream();
        b.Write(BitConverter.GetBytes(number)); b.WriteByte(1); b.WriteByte((byte)cls);
        b.Write(BitConverter.GetBytes((ushort)text.Length)); b.Write(Encoding.Unicode.GetBytes(text));
        b.Write(B("SqlServer")); b.Write(B("")); b.Write(BitConverter.GetBytes(1));
        buf.WriteByte((byte)token); U16(b.Length); buf.Write(b.ToArray());
    }
    public void Error(int number, string text) { Errors.Add(text); Msg(0xAA, number, text, 16); }
    public void Info(int number, string text) => Msg(0xAB, number, text, 0);
    public void ErrorDone() => Done(inRpc ? 0xFF : 0xFD, 2, 0, true);

    public void ReturnValue(int ordinal, string name, string type, object value)
    {
        buf.WriteByte(0xAC); U16(ordinal); buf.Write(B(name)); buf.WriteByte(1); I32(0); U16(1);
        var tt = TdsType.Of(type, value);
        WriteTypeInfo(tt); WriteValue(tt, value);
    }

    public void Result(List<string> names, List<TdsType> types, List<object[]> rows)
    {
        buf.WriteByte(0x81); U16(names.Count);
        for (int i = 0; i < names.Count; i++) { I32(0); U16(0x09); WriteTypeInfo(types[i]); buf.Write(B(names[i])); }
        foreach (var r in rows)
        {
            buf.WriteByte(0xD1);
            for (int i = 0; i < r.Length; i++) WriteValue(types[i], r[i]);
        }
    }

    void WriteTypeInfo(TdsType t)
    {
        buf.WriteByte(t.Code);
        switch (t.Code)
        {
            case 0x6A: buf.WriteByte(17); buf.WriteByte(t.Prec); buf.WriteByte(t.Scale); break;
            case 0xE7: U16(t.Max ? 0xFFFF : 8000); buf.Write(Collation); break;
            case 0xA5: U16(t.Max ? 0xFFFF : 8000); break;
            default: buf.WriteByte(t.Len); break;
        }
    }

    void WriteValue(TdsType t, object v)
    {
        if (v == null || v is DBNull)
        {
            if (t.Code == 0xE7 || t.Code == 0xA5) { if (t.Max) buf.Write(BitConverter.GetBytes(ulong.MaxValue)); else U16(0xFFFF); }
            else buf.WriteByte(0);
            return;
        }
        switch (t.Code)
        {
            case 0x26:
                buf.WriteByte(t.Len); long l = Convert.ToInt64(v);
                if (t.Len == 1) buf.WriteByte((byte)l); else if (t.Len == 2) U16(l); else if (t.Len == 4) I32((int)l); else buf.Write(BitConverter.GetBytes(l));
                break;
            case 0x68: buf.WriteByte(1); buf.WriteByte((byte)(Convert.ToInt64(v) != 0 ? 1 : 0)); break;
            case 0x6D: buf.WriteByte(8); buf.Write(BitConverter.GetBytes(Convert.ToDouble(v))); break;
            case 0x6E:
                {
                    long x = (long)Math.Round(Convert.ToDecimal(v) * 10000m, MidpointRounding.AwayFromZero);
                    buf.WriteByte(8); I32((int)(x >> 32)); I32((int)x); break;
                }
            case 0x6F:
                {
                    var d = (DateTime)v; var baseD = new DateTime(1900, 1, 1);
                    int days = (int)Math.Floor((d - baseD).TotalDays);
                    var tod = d - baseD.AddDays(days);
                    buf.WriteByte(8); I32(days); I32((int)Math.Round(tod.TotalMilliseconds * 0.3)); break;
                }
            case 0x6A:
                {
                    decimal dv = Math.Round(Convert.ToDecimal(v), t.Scale, MidpointRounding.AwayFromZero);
                    var bi = new System.Numerics.BigInteger(Math.Abs(dv) * (decimal)Math.Pow(10, t.Scale));
                    var mag = new byte[16]; var bb = bi.ToByteArray(); Array.Copy(bb, mag, Math.Min(16, bb.Length));
                    buf.WriteByte(17); buf.WriteByte((byte)(dv < 0 ? 0 : 1)); buf.Write(mag); break;
                }
            case 0xE7:
                {
                    var b = Encoding.Unicode.GetBytes(v.ToString());
                    if (t.Max) { buf.Write(BitConverter.GetBytes((ulong)b.Length)); if (b.Length > 0) { I32(b.Length); buf.Write(b); } I32(0); }
                    else { U16(b.Length); buf.Write(b); }
                    break;
                }
            case 0xA5:
                {
                    var b = (byte[])v;
                    if (t.Max) { buf.Write(BitConverter.GetBytes((ulong)b.Length)); if (b.Length > 0) { I32(b.Length); buf.Write(b); } I32(0); }
                    else { U16(b.Length); buf.Write(b); }
                    break;
                }
        }
    }
}

class RpcParam { public string Name, Type; public bool Output; public object Value; }

class TdsType
{
    public byte Code, Len, Prec, Scale; public bool Max;
    // value conversion to the .NET form written on the wire (null when it can't be)
    public static TdsType Of(string type, object sample = null)
    {
        string b = Types.Base(type);
        switch (b)
        {
            case "int": case "integer": return new TdsType { Code = 0x26, Len = 4 };
            case "bigint": return new TdsType { Code = 0x26, Len = 8 };
            case "smallint": return new TdsType { Code = 0x26, Len = 2 };
            case "tinyint": return new TdsType { Code = 0x26, Len = 1 };
            case "bit": return new TdsType { Code = 0x68, Len = 1 };
            case "money": case "smallmoney": return new TdsType { Code = 0x6E, Len = 8 };
            case "decimal": case "numeric":
                {
                    var (p, sc) = Types.PrecScale(type);
                    return new TdsType { Code = 0x6A, Len = 17, Prec = (byte)p, Scale = (byte)sc };
                }
            case "float": case "real": case "double": return new TdsType { Code = 0x6D, Len = 8 };
            case "datetime": case "smalldatetime": case "date": case "datetime2": return new TdsType { Code = 0x6F, Len = 8 };
            case "varbinary": case "binary": case "image": case "blob": return new TdsType { Code = 0xA5, Max = true };
            default: return new TdsType { Code = 0xE7, Max = b == "text" || b == "ntext" || type.Contains("max") };
        }
    }
}
