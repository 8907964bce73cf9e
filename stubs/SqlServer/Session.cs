// One client connection of the SQL Server stand-in: login, requests, and the T-SQL statements it runs.
using System.Net.Sockets;
using System.Text;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

class SqlError : Exception
{
    public int Number; public byte Class;
    public SqlError(int number, string message, byte cls = 16) : base(message) { Number = number; Class = cls; }
}

partial class Session
{
    public readonly int Spid;
    readonly TcpClient client;
    NetworkStream stream;
    public string Login = "", Host = "", ProgramName = "", Db = "master", Status = "sleeping";
    string loginDb = "master";
    int packetSize = 4096;
    uint tdsVersion = 0x74000004;
    public readonly List<string> Errors = new();
    public TdsWriter W = new();
    bool noCount;
    SqliteConnection conn;
    long transaction;

    public Session(int spid, TcpClient client) { Spid = spid; this.client = client; }

    public void Kill() { try { client?.Close(); } catch { } }

    public void Run()
    {
        try
        {
            stream = client.GetStream();
            while (true)
            {
                var req = TdsReader.Read(stream);
                if (req == null) break;
                switch (req.Type)
                {
                    case 0x12: PreLogin(); break;
                    case 0x10: if (!Login7(req)) return; break;
                    case 0x01:
                        Reset(req);
                        req.SkipAllHeaders();
                        Status = "runnable"; Batch(Encoding.Unicode.GetString(req.Data, req.Pos, req.Data.Length - req.Pos)); break;
                    case 0x03: Reset(req); req.SkipAllHeaders(); Status = "runnable"; Rpc(req); break;
                    case 0x0E: Reset(req); req.SkipAllHeaders(); Tm(req); break;
                    case 0x06: W.Done(0x20, 0, 0); break;
                }
                Status = "sleeping";
                W.Send(stream, packetSize);
            }
        }
        catch (IOException) { }
        catch (ObjectDisposedException) { }
        catch (Exception e) { Console.Error.WriteLine($"session {Spid}: {e}"); }
        finally { Close(); lock (Server.Lock) Server.Sessions.Remove(this); client.Close(); }
    }

    void PreLogin()
    {
        // VERSION, ENCRYPTION = not supported, INSTOPT, THREADID, MARS = off
        byte[] data = { 10, 50, 0x06, 0x40, 0, 0, 2, 0, 0, 0, 0, 0, 0 };
        int[] len = { 6, 1, 1, 4, 1 }; int off = 5 * 5 + 1;
        for (int i = 0; i < 5; i++) { W.B((byte)i); W.B((byte)(off >> 8)); W.B((byte)off); W.B(0); W.B((byte)len[i]); off += len[i]; }
        W.B(0xFF); W.Bytes(data);
    }

    bool Login7(TdsReader r)
    {
        var d = r.Data;
        tdsVersion = BitConverter.ToUInt32(d, 4);
        packetSize = Math.Clamp(BitConverter.ToInt32(d, 8), 512, 32767);
        string Field(int at, bool password = false)
        {
            int off = BitConverter.ToUInt16(d, at), n = BitConverter.ToUInt16(d, at + 2);
            var b = new byte[n * 2]; Array.Copy(d, off, b, 0, b.Length);
            if (password) for (int i = 0; i < b.Length; i++) { int x = b[i] ^ 0xA5; b[i] = (byte)(((x & 0x0F) << 4) | (x >> 4)); }
            return Encoding.Unicode.GetString(b);
        }
        Host = Field(36); Login = Field(40); var password = Field(44, true); ProgramName = Field(48);
        var database = Field(68);
        var logins = Server.Logins();
        bool ok = Login.Contains('\\') || (logins.TryGetValue(Login, out var p) && p == password);
        if (ok && database.Length > 0 && Server.Find(database) == null)
        {
            W.Message(true, 4060, 11, $"Cannot open database \"{database}\" requested by the login. The login failed.");
            ok = false;
        }
        if (!ok)
        {
            W.Message(true, 18456, 14, $"Login failed for user '{Login}'.");
            W.Done(2, 0, 0); W.Send(stream, packetSize); return false;
        }
        Db = loginDb = database.Length > 0 ? Server.Find(database).Name : "master";
        Console.WriteLine($"spid {Spid}: login {Login} from {Host} ({ProgramName}), database {Db}, TDS 0x{tdsVersion:X8}");
        W.EnvChange(1, Db, "master");
        W.Message(false, 5701, 0, $"Changed database context to '{Db}'.", 2);
        W.EnvChangeBytes(7, TdsWriter.Collation, Array.Empty<byte>());
        W.EnvChange(2, "us_english", "");
        W.Message(false, 5703, 0, "Changed language setting to us_english.");
        // The login acknowledgement echoes whatever TDS version the client sent, where SQL Server
        // answers with the version it negotiated for itself.
        W.LoginAck(tdsVersion);
        W.EnvChange(4, packetSize.ToString(), "4096");
        W.Done(0, 0, 0);
        return true;
    }

    void Reset(TdsReader r)
    {
        // On a reset-connection request, only the open transaction, NOCOUNT and the current
        // database return to their login state; SQL Server also resets the other session settings
        // and drops temporary tables.
        if ((r.Status & 0x08) == 0) return;
        if (transaction != 0) { try { Exec("ROLLBACK"); } catch { } transaction = 0; }
        noCount = false; Use(loginDb, false);
        W.EnvChangeBytes(18, Array.Empty<byte>(), Array.Empty<byte>());
    }

    void Rpc(TdsReader r)
    {
        while (r.More)
        {
            int nameLen = r.U16(); string proc = null;
            if (nameLen == 0xFFFF) { int id = r.U16(); proc = id == 10 ? "sp_executesql" : "proc" + id; }
            else proc = r.Str(nameLen);
            // The option flags are read and ignored, and so is each parameter's status byte below,
            // so output parameters are never sent back as SQL Server would.
            r.U16();
            var args = new List<(string Name, object Value)>();
            while (r.More && r.Data[r.Pos] != 0x80 && r.Data[r.Pos] != 0xFF)
            {
                var name = r.BVarChar(); r.B();
                args.Add((name, r.TypedValue()));
            }
            if (proc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase))
            {
                var pars = args.Skip(2).ToDictionary(a => a.Name, a => a.Value, StringComparer.OrdinalIgnoreCase);
                Batch(args[0].Value.ToString(), pars);
            }
            else
            {
                var text = "EXEC " + proc + " " + string.Join(", ", args.Select(a => a.Name.Length > 0 ? a.Name + " = " + a.Name : "@p" + args.IndexOf(a)));
                Batch(text, args.Select((a, i) => (a.Name.Length > 0 ? a.Name : "@p" + i, a.Value)).ToDictionary(a => a.Item1, a => a.Value));
            }
            if (r.More) r.B();
        }
    }

    // Transaction manager requests (SqlConnection.BeginTransaction / Commit / Rollback).
    void Tm(TdsReader r)
    {
        // Only begin (5), commit (7) and rollback (8) act; other transaction manager requests,
        // such as save point (9), get a plain DONE, and the isolation level and name sent with
        // begin are not read.
        int type = r.U16();
        var desc = BitConverter.GetBytes(transaction);
        try
        {
            if (type == 5) { Exec("BEGIN"); transaction = Spid * 1000L + Environment.TickCount % 1000; W.EnvChangeBytes(8, BitConverter.GetBytes(transaction), Array.Empty<byte>()); }
            else if (type == 7) { Exec("COMMIT"); transaction = 0; W.EnvChangeBytes(9, Array.Empty<byte>(), desc); }
            else if (type == 8) { Exec("ROLLBACK"); transaction = 0; W.EnvChangeBytes(10, Array.Empty<byte>(), desc); }
            W.Done(0, 0, 0);
        }
        catch (Exception e) { W.Message(true, 3902, 16, e.Message); W.Done(2, 0, 0); }
    }

    public void Close() { conn?.Dispose(); conn = null; }
}
