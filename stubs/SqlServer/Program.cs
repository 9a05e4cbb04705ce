// Stand-in for SQL Server that hands statements to MariaDB: a TDS 7.4 listener on 127.0.0.1 for SqlClient.
// Usage: SqlServer PORT "MySqlConnector connection string"
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using MySqlConnector;

var csb = new MySqlConnectionStringBuilder(args[1]) { AllowUserVariables = true, ConvertZeroDateTime = true };
var listener = new TcpListener(IPAddress.Loopback, int.Parse(args[0]));
listener.Start();
while (true)
{
    var client = listener.AcceptTcpClient();
    new Thread(() => new Session(client, csb.ConnectionString).Run()) { IsBackground = true }.Start();
}

// One client connection with its own MariaDB session.
sealed partial class Session
{
    static readonly bool log = Environment.GetEnvironmentVariable("STANDIN_LOG") != null;
    static int spids = 50;
    readonly TcpClient client;
    readonly NetworkStream net;
    readonly MySqlConnection db;
    readonly TdsOut o = new();
    readonly int spid = Interlocked.Increment(ref spids);
    int packetSize = 4096;
    long txn, txns;

    public Session(TcpClient client, string cs)
    {
        this.client = client;
        net = client.GetStream();
        db = new MySqlConnection(cs);
    }

    public void Run()
    {
        using (client)
        using (db)
        {
            try
            {
                while (Receive(out byte type, out byte status) is byte[] m)
                {
                    if ((status & 0x18) != 0 && txn != 0) { Exec("ROLLBACK"); txn = 0; }
                    var r = new BinaryReader(new MemoryStream(m), Encoding.Unicode);
                    int at = type is 0x01 or 0x03 or 0x0E ? r.ReadInt32() : 0; // past ALL_HEADERS
                    r.BaseStream.Position = at;
                    switch (type)
                    {
                        case 0x12: PreLogin(); break;
                        case 0x10: Guard(0xFD, () => Login(m)); break;
                        case 0x01: Guard(0xFD, () => { Text(Encoding.Unicode.GetString(m, at, m.Length - at), null, 0xFD); o.Done(0xFD, 0, 0, 0); }); break;
                        case 0x03: Guard(0xFE, () => Rpc(r)); break;
                        case 0x0E: Guard(0xFD, () => Transaction(r)); break;
                        case 0x06: o.Done(0xFD, 0x20, 0, 0); break;
                        default: return;
                    }
                    Send(o.Take());
                }
            }
            catch (IOException) { }
            catch (Exception e) { Console.Error.WriteLine(e); }
        }
    }

    byte[] Receive(out byte type, out byte status)
    {
        type = status = 0;
        var ms = new MemoryStream();
        for (bool first = true; ; first = false)
        {
            var h = ReadExact(8);
            if (h == null) return null;
            if (first) { type = h[0]; status = h[1]; }
            ms.Write(ReadExact((h[2] << 8 | h[3]) - 8));
            if ((h[1] & 1) != 0) return ms.ToArray();
        }
    }

    byte[] ReadExact(int n)
    {
        var b = new byte[n];
        for (int got = 0, k; got < n; got += k)
            if ((k = net.Read(b, got, n - got)) == 0) return null;
        return b;
    }

    void Send(byte[] data)
    {
        int off = 0, id = 1;
        do
        {
            int n = Math.Min(packetSize - 8, data.Length - off);
            net.Write(new byte[] { 4, (byte)(off + n == data.Length ? 1 : 0), (byte)((n + 8) >> 8), (byte)(n + 8), (byte)(spid >> 8), (byte)spid, (byte)id++, 0 });
            net.Write(data, off, n);
            off += n;
        } while (off < data.Length);
    }

    void PreLogin()
    {
        // VERSION, ENCRYPTION = NOT_SUP, INSTOPT, MARS = off
        o.Bytes(new byte[] { 0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, 0xFF, 15, 0, 7, 0xD0, 0, 0, 2, 0, 0 });
    }

    void Login(byte[] m)
    {
        packetSize = Math.Clamp(BitConverter.ToInt32(m, 8), 512, 32767);
        string database = Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, 68), 2 * BitConverter.ToUInt16(m, 70));
        db.Open();
        if (database != "") db.ChangeDatabase(database);
        o.Env(1, Encoding.Unicode.GetBytes(db.Database), Encoding.Unicode.GetBytes("master"), true);
        o.Env(7, Col.Collation, Array.Empty<byte>());
        var size = Encoding.Unicode.GetBytes(packetSize.ToString());
        o.Env(4, size, size, true);
        o.Token(0xAD, () => { o.Byte(1); o.Bytes(new byte[] { 0x74, 0, 0, 4 }); o.BVarChar("MariaDB stand-in"); o.Bytes(new byte[] { 15, 0, 7, 0xD0 }); });
        o.Done(0xFD, 0, 0, 0);
    }

    void Transaction(BinaryReader r)
    {
        int request = r.ReadUInt16();
        if (request == 5)
        {
            int level = r.ReadByte();
            if (level is > 0 and < 5)
                Exec("SET TRANSACTION ISOLATION LEVEL " + new[] { "READ UNCOMMITTED", "READ COMMITTED", "REPEATABLE READ", "SERIALIZABLE" }[level - 1]);
            Exec("START TRANSACTION");
            txn = ++txns;
            o.Env(8, BitConverter.GetBytes(txn), Array.Empty<byte>());
        }
        else if (request is 7 or 8)
        {
            Exec(request == 7 ? "COMMIT" : "ROLLBACK");
            o.Env(request + 2, Array.Empty<byte>(), BitConverter.GetBytes(txn));
            txn = 0;
        }
        o.Done(0xFD, 0, 0, 0);
    }

    void Rpc(BinaryReader r)
    {
        int nameLength = r.ReadUInt16();
        string proc = nameLength == 0xFFFF ? null : new string(r.ReadChars(nameLength));
        int procId = proc == null ? r.ReadUInt16() : 0;
        r.ReadUInt16(); // option flags
        var ps = new List<Param>();
        while (r.BaseStream.Position < r.BaseStream.Length)
        {
            var p = new Param { Name = new string(r.ReadChars(r.ReadByte())), Output = (r.ReadByte() & 1) != 0, Type = Col.Read(r) };
            p.Value = p.Type.ReadValue(r);
            ps.Add(p);
        }
        int status = 0;
        if (procId == 10) Text((string)ps[0].Value, ps.GetRange(2, ps.Count - 2), 0xFF);
        else if (proc != null) status = Call(proc, ps);
        else throw new NotSupportedException($"system procedure {procId} is not supported");
        o.Byte(0x79); o.Int(status);
        for (int i = 0; i < ps.Count; i++)
            if (ps[i].Output) o.ReturnValue(i, ps[i].Name, ps[i].Type.Out(), ps[i].Value);
        o.Done(0xFE, 0, 0, 0);
    }

    // Runs a request; a failure becomes an ERROR token and a final DONE with the error bit.
    void Guard(int done, Action a)
    {
        try { a(); }
        catch (Exception e)
        {
            if (log) Console.Error.WriteLine(e.Message);
            int n = (e as MySqlException)?.Number ?? 0;
            o.Error(n is 1062 or 1586 ? 2627 : n is 1146 or 1305 or 1049 ? 208 : n == 1054 ? 207 : n == 1064 ? 102
                : n is 1451 or 1452 ? 547 : 50000, e.Message);
            o.Done(done, 2, 0, 0);
        }
    }
}

sealed class Param
{
    public string Name;
    public bool Output;
    public Col Type;
    public object Value;
}
