// Stands in for Microsoft SQL Server (named instance OKCHART) and its SQL Browser: a small TDS server on
// 127.0.0.1 that keeps each database as a SQLite file at its .mdf path and translates the T-SQL the suite sends.
//   dotnet SqlServer.dll --port 1433 --data <folder> [--no-browser]
//   dotnet SqlServer.dll init --data <folder> --schema db/
using System.Net;
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn;

class DbEntry { public int Id; public string Name, Mdf, Ldf; }

static class Server
{
    public static string DataFolder;
    public static int Port = 1433;
    public static string MachineInstance => Environment.MachineName + "\\OKCHART";
    public static readonly object Lock = new();
    public static readonly List<Session> Sessions = new();
    static int nextSpid = 51;

    static int Main(string[] args)
    {
        bool init = args.Length > 0 && args[0] == "init", browser = true; string schema = null;
        for (int i = 0; i < args.Length; i++)
            switch (args[i])
            {
                case "--port": Port = int.Parse(args[++i]); break;
                case "--data": DataFolder = Path.GetFullPath(args[++i]); break;
                case "--schema": schema = args[++i]; break;
                case "--no-browser": browser = false; break;
            }
        if (DataFolder == null) { Console.Error.WriteLine("--data <folder> is required"); return 2; }
        Directory.CreateDirectory(DataFolder);
        EnsureMaster();
        if (init) return Init(schema);
        var listener = new TcpListener(IPAddress.Loopback, Port);
        listener.Start();
        Port = ((IPEndPoint)listener.LocalEndpoint).Port;
        if (browser) new Thread(Browser) { IsBackground = true }.Start();
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{Port}, data in {DataFolder}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            Session s;
            lock (Lock) { s = new Session(nextSpid++, client); Sessions.Add(s); }
            new Thread(s.Run) { IsBackground = true }.Start();
        }
    }

    static int Init(string schema)
    {
        var seed = Path.Combine(AppContext.BaseDirectory, "logins.txt");
        if (!File.Exists(LoginsFile) && File.Exists(seed)) File.Copy(seed, LoginsFile);
        int failures = 0;
        foreach (var script in Directory.GetFiles(schema ?? "db", "*.sql").OrderBy(f => f))
        {
            var name = Path.GetFileNameWithoutExtension(script);
            if (Find(name) != null) { Console.WriteLine($"{name}: already there, left as it is"); continue; }
            var s = new Session(0, null) { Login = "sa" };
            var file = Path.Combine(DataFolder, name);
            s.Batch($"CREATE DATABASE [{name}] ON (NAME = {name}, FILENAME = N'{file}.mdf') LOG ON (NAME = {name}_log, FILENAME = N'{file}.ldf')");
            s.Batch("USE [" + name + "]");
            foreach (var batch in System.Text.RegularExpressions.Regex.Split(File.ReadAllText(script), @"^\s*GO\s*$",
                         System.Text.RegularExpressions.RegexOptions.Multiline | System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                if (batch.Trim().Length > 0) s.Batch(batch);
            foreach (var e in s.Errors) Console.Error.WriteLine($"{name}: {e}");
            failures += s.Errors.Count;
            s.Close();
            Console.WriteLine($"{name}: {Path.Combine(DataFolder, name + ".mdf")}");
        }
        return failures == 0 ? 0 : 1;
    }

    // ---- catalog of attached databases: <data>/databases.txt, lines id<TAB>name<TAB>mdf<TAB>ldf ----
    static string CatalogFile => Path.Combine(DataFolder, "databases.txt");
    public static string LoginsFile => Path.Combine(DataFolder, "logins.txt");

    public static List<DbEntry> Databases()
    {
        lock (Lock)
            return File.ReadAllLines(CatalogFile).Where(l => l.Length > 0).Select(l => l.Split('\t'))
                .Select(p => new DbEntry { Id = int.Parse(p[0]), Name = p[1], Mdf = p[2], Ldf = p[3] }).ToList();
    }

    public static DbEntry Find(string name) =>
        Databases().FirstOrDefault(d => string.Equals(d.Name, name, StringComparison.OrdinalIgnoreCase));

    public static void SaveDatabases(List<DbEntry> list)
    {
        lock (Lock) File.WriteAllLines(CatalogFile, list.Select(d => $"{d.Id}\t{d.Name}\t{d.Mdf}\t{d.Ldf}"));
    }

    public static DbEntry AddDatabase(string name, string mdf, string ldf)
    {
        lock (Lock)
        {
            var list = Databases();
            var e = new DbEntry { Id = Math.Max(4, list.Max(d => d.Id)) + 1, Name = name, Mdf = mdf, Ldf = ldf };
            list.Add(e); SaveDatabases(list); return e;
        }
    }

    static void EnsureMaster()
    {
        // The catalog starts with master alone, unlike SQL Server, which also lists tempdb, model
        // and msdb as databases 2 to 4; AddDatabase still begins user ids at 5, as SQL Server
        // does.
        if (File.Exists(CatalogFile)) return;
        var mdf = Path.Combine(DataFolder, "master.mdf");
        File.WriteAllLines(CatalogFile, new[] { $"1\tmaster\t{mdf}\t{Path.Combine(DataFolder, "mastlog.ldf")}" });
        Session.CreateFiles(mdf, Path.Combine(DataFolder, "mastlog.ldf"), "master");
    }

    // ---- logins: <data>/logins.txt, lines name<TAB>password ----
    public static Dictionary<string, string> Logins()
    {
        lock (Lock)
        {
            var d = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            if (File.Exists(LoginsFile))
                foreach (var l in File.ReadAllLines(LoginsFile))
                    if (l.Contains('\t')) d[l[..l.IndexOf('\t')]] = l[(l.IndexOf('\t') + 1)..];
            return d;
        }
    }

    public static void SaveLogins(Dictionary<string, string> d)
    {
        lock (Lock) File.WriteAllLines(LoginsFile, d.Select(p => p.Key + "\t" + p.Value));
    }

    // ---- SQL Browser (SSRP) on UDP 127.0.0.1:1434 ----
    static void Browser()
    {
        try
        {
            // The browser binds to loopback only, unlike SQL Browser, which answers on every
            // interface.
            using var udp = new UdpClient(new IPEndPoint(IPAddress.Loopback, 1434));
            while (true)
            {
                var from = new IPEndPoint(IPAddress.Any, 0);
                var req = udp.Receive(ref from);
                if (req.Length == 0) continue;
                if (req[0] == 0x04 && !Encoding.ASCII.GetString(req, 1, req.Length - 1).TrimEnd('\0')
                        .Equals("OKCHART", StringComparison.OrdinalIgnoreCase)) continue;
                // Only request types 0x02 to 0x04 get an answer; SQL Browser also answers the
                // dedicated admin connection request 0x0F, which is dropped here.
                if (req[0] < 0x02 || req[0] > 0x04) continue;
                // ServerName is the name that reaches this loopback-only server: Mono resolves the
                // machine's own name to its other interfaces' addresses, never to 127.0.0.1.
                var text = Encoding.ASCII.GetBytes(
                    $"ServerName;localhost;InstanceName;OKCHART;IsClustered;No;Version;10.50.1600.1;tcp;{Port};;");
                // The reply always gives the fixed version 10.50.1600.1 and a tcp entry only, not
                // the version of a running server.
                var resp = new byte[3 + text.Length];
                resp[0] = 0x05; resp[1] = (byte)text.Length; resp[2] = (byte)(text.Length >> 8);
                text.CopyTo(resp, 3);
                udp.Send(resp, resp.Length, from);
            }
        }
        catch (SocketException e) { Console.Error.WriteLine("SQL Browser not started: " + e.Message); }
    }
}
