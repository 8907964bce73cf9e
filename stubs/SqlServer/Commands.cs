// Server-level commands of the SQL Server stand-in: databases and their files, backup/restore, DBCC, sessions, logins.
using System.Diagnostics;

namespace SqlServerStandIn;

partial class Session
{
    static string FixPath(string p) =>
        p.Length > 1 && p[1] == ':' ? p : Path.GetFullPath(p.Replace('\\', '/'));

    public static void CreateFiles(string mdf, string ldf, string name)
    {
        Directory.CreateDirectory(Path.GetDirectoryName(mdf));
        using (var c = Open(mdf)) { using var cmd = c.CreateCommand(); cmd.CommandText = "PRAGMA user_version = 1"; cmd.ExecuteNonQuery(); }
        WriteLog(ldf, name);
    }

    static void WriteLog(string ldf, string name)
    {
        Directory.CreateDirectory(Path.GetDirectoryName(ldf));
        File.WriteAllText(ldf, $"Transaction log of database '{name}' (SQL Server stand-in: the data lives in the .mdf SQLite file).\n");
    }

    string Value(Tok t) => t.Kind == T.Param && pars.TryGetValue(t.Text, out var v) ? v?.ToString() : t.Text;

    DbEntry Database(Tok t)
    {
        if (t.Kind == T.Num && t.Text == "0" || t.Is("CURRENT")) return Server.Find(Db);
        var name = Value(t);
        return Server.Find(name) ?? throw new SqlError(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");
    }

    bool InUse(string db, bool self = false)
    {
        lock (Server.Lock)
            return Server.Sessions.Any(s => (self || s != this) && string.Equals(s.Db, db, StringComparison.OrdinalIgnoreCase));
    }

    void CreateDatabase(List<Tok> t)
    {
        var name = Value(t[2]);
        if (Server.Find(name) != null) throw new SqlError(1801, $"Database '{name}' already exists. Choose a different database name.");
        var files = new List<string>(); int logAt = -1;
        for (int i = 3; i < t.Count; i++)
        {
            if (t[i].Is("LOG") && logAt < 0) logAt = files.Count;
            if (t[i].Is("FILENAME") && i + 2 < t.Count) files.Add(FixPath(Value(t[i + 2])));
        }
        bool attach = t.Any(x => x.Is("ATTACH"));
        var mdf = files.Count > 0 && logAt != 0 ? files[0] : Path.Combine(Server.DataFolder, name + ".mdf");
        var ldf = logAt >= 0 && logAt < files.Count ? files[logAt] : files.Count > 1 ? files[1]
            : Path.Combine(Path.GetDirectoryName(mdf), name + "_log.ldf");
        if (attach)
        {
            if (!File.Exists(mdf))
                throw new SqlError(5120, $"Unable to open the physical file \"{mdf}\". Operating system error 2: \"2(The system cannot find the file specified.)\".");
            if (!File.Exists(ldf)) WriteLog(ldf, name);
        }
        else
        {
            if (File.Exists(mdf))
                throw new SqlError(5170, $"Cannot create file '{mdf}' because it already exists. Change the file path or the file name, and retry the operation.");
            CreateFiles(mdf, ldf, name);
        }
        Server.AddDatabase(name, mdf, ldf);
        Done(0);
    }

    void DropDatabase(List<Tok> t)
    {
        var e = Server.Find(Value(t[2])) ?? throw new SqlError(3701, $"Cannot drop the database '{Value(t[2])}', because it does not exist or you do not have permission.");
        if (InUse(e.Name, true) || e.Id == 1) throw new SqlError(3702, $"Cannot drop database \"{e.Name}\" because it is currently in use.");
        Server.SaveDatabases(Server.Databases().Where(d => d.Id != e.Id).ToList());
        File.Delete(e.Mdf); File.Delete(e.Ldf);
        Done(0);
    }

    void Detach(string name)
    {
        var e = Server.Find(name) ?? throw new SqlError(15010, $"The database '{name}' does not exist. Supply a valid database name. To see available databases, use sys.databases.");
        if (InUse(e.Name, true) || e.Id == 1) throw new SqlError(3703, $"Cannot detach the database '{e.Name}' because it is currently in use.");
        Server.SaveDatabases(Server.Databases().Where(d => d.Id != e.Id).ToList());
    }

    void AlterDatabase(List<Tok> t)
    {
        var e = t[2].Is("CURRENT") ? Server.Find(Db) : Server.Find(Value(t[2]))
            ?? throw new SqlError(5011, $"User does not have permission to alter database '{Value(t[2])}', the database does not exist, or the database is not in a state that allows access checks.");
        // Only SINGLE_USER together with IMMEDIATE has an effect: it ends the other sessions in
        // the database but keeps no access mode. Every other ALTER DATABASE option is accepted and
        // ignored.
        if (t.Any(x => x.Is("SINGLE_USER")) && t.Any(x => x.Is("IMMEDIATE")))
            lock (Server.Lock) foreach (var s in Server.Sessions.Where(s => s != this && s.Db == e.Name)) s.Kill();
        Done(0);
    }

    int Stats(List<Tok> t)
    {
        int i = t.FindIndex(x => x.Is("STATS"));
        return i < 0 ? 0 : i + 2 < t.Count && t[i + 1].Is("=") ? int.Parse(t[i + 2].Text) : 10;
    }

    string Disk(List<Tok> t)
    {
        int i = t.FindIndex(x => x.Is("DISK"));
        return FixPath(Value(t[i + 2]));
    }

    void Progress(int stats, string what, string db, long bytes, Stopwatch sw)
    {
        if (stats > 0) for (int p = stats; p <= 100; p += stats) Info(3211, $"{p} percent processed.");
        // The page count is the file size divided by 8192, and the log is always reported as 1
        // page. STATS = 25 gives messages for 25, 50, 75 and 100 percent, all sent after the work
        // is done.
        long pages = Math.Max(1, bytes / 8192);
        Info(4035, $"Processed {pages} pages for database '{db}', file '{db}' on file 1.");
        Info(4035, $"Processed 1 pages for database '{db}', file '{db}_log' on file 1.");
        var sec = Math.Max(sw.Elapsed.TotalSeconds, 0.001);
        Info(3014, $"{what} successfully processed {pages + 1} pages in {sec:0.000} seconds ({bytes / 1048576.0 / sec:0.000} MB/sec).");
    }

    void Backup(List<Tok> t)
    {
        var sw = Stopwatch.StartNew();
        var e = Database(t[2]); var path = Disk(t);
        if (!Directory.Exists(Path.GetDirectoryName(path)))
            throw new SqlError(3201, $"Cannot open backup device '{path}'. Operating system error 3(The system cannot find the path specified.).");
        File.Delete(path);
        // The backup file is a SQLite copy of the .mdf made with VACUUM INTO, not SQL Server
        // backup media.
        using (var c = Open(e.Mdf)) { using var cmd = c.CreateCommand(); cmd.CommandText = "VACUUM INTO " + new Tok(T.Str, path); cmd.ExecuteNonQuery(); }
        Progress(Stats(t), "BACKUP DATABASE", e.Name, new FileInfo(path).Length, sw);
        Done(0);
    }

    void Restore(List<Tok> t)
    {
        var sw = Stopwatch.StartNew();
        var path = Disk(t); var name = Value(t[2]);
        if (!File.Exists(path))
            throw new SqlError(3201, $"Cannot open backup device '{path}'. Operating system error 2(The system cannot find the file specified.).");
        var head = new byte[16]; using (var f = File.OpenRead(path)) f.ReadExactly(head, 0, Math.Min(16, (int)f.Length));
        // Only a file with a SQLite header counts as backup media here; a real SQL Server backup
        // gets error 3241.
        if (System.Text.Encoding.ASCII.GetString(head) != "SQLite format 3\0")
            throw new SqlError(3241, $"The media family on device '{path}' is incorrectly formed. SQL Server cannot process this media family.");
        if (t[1].Is("VERIFYONLY")) { Info(3262, "The backup set on file 1 is valid."); Done(0); return; }
        var e = Server.Find(name);
        string mdf = e?.Mdf ?? Path.Combine(Server.DataFolder, name + ".mdf"), ldf = e?.Ldf ?? Path.Combine(Server.DataFolder, name + "_log.ldf");
        for (int i = 0; i + 3 < t.Count; i++)
            if (t[i].Is("MOVE") && t[i + 2].Is("TO"))
            {
                var to = FixPath(Value(t[i + 3]));
                if (to.EndsWith(".ldf", StringComparison.OrdinalIgnoreCase)) ldf = to; else mdf = to;
            }
        if (e != null && string.Equals(Db, e.Name, StringComparison.OrdinalIgnoreCase))
            throw new SqlError(3102, $"RESTORE cannot process database '{e.Name}' because it is in use by this session. It is recommended that the master database be used when performing this operation.");
        if (e != null && InUse(e.Name))
            throw new SqlError(3101, "Exclusive access could not be obtained because the database is in use.");
        Directory.CreateDirectory(Path.GetDirectoryName(mdf));
        File.Copy(path, mdf, true);
        if (!File.Exists(ldf)) WriteLog(ldf, name);
        if (e == null) Server.AddDatabase(name, mdf, ldf);
        else if (e.Mdf != mdf || e.Ldf != ldf)
        {
            var list = Server.Databases(); var x = list.First(d => d.Id == e.Id); x.Mdf = mdf; x.Ldf = ldf; Server.SaveDatabases(list);
        }
        Progress(Stats(t), "RESTORE DATABASE", name, new FileInfo(mdf).Length, sw);
        Done(0);
    }

    void Dbcc(List<Tok> t)
    {
        var word = t[1].Up; int open = t.FindIndex(x => x.Is("("));
        var args = open < 0 ? new List<List<Tok>>() : Sql.SplitCommas(t.GetRange(open + 1, Sql.Close(t, open) - open - 1)).Where(a => a.Count > 0).ToList();
        bool quiet = t.Any(x => x.Is("NO_INFOMSGS"));
        var e = word is "CHECKDB" or "SHRINKDATABASE" && args.Count > 0 ? Database(args[0][0]) : Server.Find(Db);
        switch (word)
        {
            case "CHECKDB":
            case "CHECKTABLE":
                string table = null;
                if (word == "CHECKTABLE")
                {
                    var parts = Value(args[0][0]).Split('.'); table = parts[^1].Trim('[', ']');
                    if (parts.Length > 1 || args[0].Count > 1) e = Database(new Tok(T.Word, (args[0].Count > 1 ? args[0][0].Text : parts[0]).Trim('[', ']')));
                }
                var problems = new List<string>(); long rows = 0;
                using (var c = Open(e.Mdf))
                {
                    using var cmd = c.CreateCommand();
                    if (table != null)
                    {
                        cmd.CommandText = "SELECT count(*) FROM sqlite_master WHERE type = 'table' AND name = $n COLLATE NOCASE"; cmd.Parameters.AddWithValue("$n", table);
                        if ((long)cmd.ExecuteScalar() == 0) throw new SqlError(2501, $"Cannot find a table or object with the name \"{table}\". Check the system catalog.");
                        cmd.CommandText = $"SELECT count(*) FROM {new Tok(T.QName, table)}"; rows = (long)cmd.ExecuteScalar();
                    }
                    // Any REPAIR option only runs SQLite's REINDEX. The check itself is SQLite's
                    // integrity_check, so allocation errors are always reported as 0.
                    if (args.Any(a => a.Any(x => x.Up.StartsWith("REPAIR")))) { cmd.CommandText = "REINDEX"; cmd.ExecuteNonQuery(); }
                    cmd.CommandText = table == null ? "PRAGMA integrity_check" : $"PRAGMA integrity_check({new Tok(T.QName, table)})";
                    using var r = cmd.ExecuteReader();
                    while (r.Read()) if (r.GetString(0) != "ok") problems.Add(r.GetString(0));
                }
                if (!quiet)
                {
                    Info(2536, $"DBCC results for '{table ?? e.Name}'.");
                    if (table != null) Info(2593, $"There are {rows} rows in {Math.Max(1, rows / 50)} pages for object \"{table}\".");
                }
                if (problems.Count > 0)
                    throw new SqlError(8989, $"{(table == null ? "CHECKDB" : "CHECKTABLE")} found 0 allocation errors and {problems.Count} consistency errors in {(table == null ? "database '" + e.Name : "table '" + table)}'. {string.Join(" ", problems)}");
                if (!quiet && table == null) Info(8989, $"CHECKDB found 0 allocation errors and 0 consistency errors in database '{e.Name}'.");
                break;
            case "SHRINKDATABASE":
            case "SHRINKFILE":
                int fileId = word == "SHRINKFILE" && args.Count > 0 && args[0][0].Kind == T.Num ? int.Parse(args[0][0].Text)
                    : word == "SHRINKFILE" && args.Count > 0 && Value(args[0][0]).EndsWith("_log", StringComparison.OrdinalIgnoreCase) ? 2 : 0;
                // Shrinking the data file runs a SQLite VACUUM, and shrinking the log rewrites the
                // placeholder text. Any target size given in the arguments is ignored.
                if (fileId != 2) { if (e.Name == Db) Close(); using var c = Open(e.Mdf); using var cmd = c.CreateCommand(); cmd.CommandText = "VACUUM"; cmd.ExecuteNonQuery(); }
                if (fileId != 1) WriteLog(e.Ldf, e.Name);
                var rs = new ResultSet();
                foreach (var n in new[] { "DbId", "FileId", "CurrentSize", "MinimumSize", "UsedPages", "EstimatedPages" }) rs.Cols.Add(new Col { Name = n, Kind = Kind.Int4 });
                foreach (var (id, file) in new[] { (1, e.Mdf), (2, e.Ldf) })
                {
                    if (fileId != 0 && fileId != id) continue;
                    long pages = Math.Max(1, new FileInfo(file).Length / 8192);
                    // MinimumSize is always 1, and UsedPages and EstimatedPages equal CurrentSize;
                    // SQL Server returns measured values here.
                    rs.Rows.Add(new object[] { (long)e.Id, (long)id, pages, 1L, pages, pages });
                }
                Rows(rs);
                break;
        }
        if (!quiet) Info(2528, "DBCC execution completed. If DBCC printed error messages, contact your system administrator.");
        Done(0);
    }

    void Kill(List<Tok> t)
    {
        int spid = int.Parse(t[1].Text);
        if (spid == Spid) throw new SqlError(6104, "Cannot use KILL to kill your own process.");
        Session s; lock (Server.Lock) s = Server.Sessions.FirstOrDefault(x => x.Spid == spid);
        if (s == null) throw new SqlError(6106, $"Process ID {spid} is not an active process ID.");
        s.Kill();
        for (int i = 0; i < 50 && InUse(s.Db, true) && Server.Sessions.Contains(s); i++) Thread.Sleep(20);
        Done(0);
    }

    void Procedure(List<Tok> t)
    {
        int i = 1; while (i + 2 < t.Count && t[i + 1].Is(".")) i += 2;
        if (t[i].Is(".")) i++;
        var proc = t[i].Text.ToLowerInvariant();
        var args = Sql.SplitCommas(t.Skip(i + 1).ToList()).Where(a => a.Count > 0)
            .Select(a => a.Count >= 3 && a[1].Is("=") ? (a[0].Text.ToLowerInvariant(), Value(a[2])) : ("", Value(a[0]))).ToList();
        string Arg(int pos, string name) => args.FirstOrDefault(a => a.Item1 == name).Item2 ?? (pos < args.Count && args[pos].Item1 == "" ? args[pos].Item2 : null);
        switch (proc)
        {
            case "sp_detach_db": Detach(Arg(0, "@dbname")); Done(0); return;
            case "sp_who": case "sp_who2":
                var rs = new ResultSet();
                foreach (var n in new[] { "SPID", "Status", "Login", "HostName", "BlkBy", "DBName", "Command", "CPUTime", "DiskIO", "LastBatch", "ProgramName", "SPID", "REQUESTID" })
                    rs.Cols.Add(new Col { Name = n, Kind = n is "CPUTime" or "DiskIO" or "REQUESTID" ? Kind.Int4 : Kind.NVarChar, Size = 128 });
                lock (Server.Lock)
                    foreach (var s in Server.Sessions.OrderBy(s => s.Spid))
                        rs.Rows.Add(new object[] { s.Spid.ToString().PadLeft(5), s == this ? "RUNNABLE" : s.Status, s.Login, s.Host, "  .", s.Db,
                            s == this ? "SELECT INTO" : "AWAITING COMMAND", 0L, 0L, DateTime.Now.ToString("MM/dd HH:mm:ss"), s.ProgramName, s.Spid.ToString().PadLeft(5), 0L });
                Rows(rs); return;
        }
        throw new SqlError(2812, $"Could not find stored procedure '{t[i].Text}'.");
    }

    void ChangeLogin(List<Tok> t, bool create)
    {
        var name = Value(t[2]); var logins = Server.Logins();
        // A missing name containing a backslash is not rejected here and gets added as a login;
        // SQL Server reports error 15151. No password policy is checked, and options other than
        // PASSWORD and NAME are ignored.
        if (!create && !logins.ContainsKey(name) && !name.Contains('\\'))
            throw new SqlError(15151, $"Cannot alter the login '{name}', because it does not exist or you do not have permission.");
        for (int i = 3; i + 2 < t.Count; i++)
        {
            if (t[i].Is("PASSWORD") && t[i + 1].Is("=")) logins[name] = Value(t[i + 2]);
            else if (t[i].Is("NAME") && t[i + 1].Is("="))
            {
                var to = Value(t[i + 2]);
                logins.TryGetValue(name, out var pw); logins.Remove(name); logins[to] = pw ?? ""; name = to;
            }
        }
        if (create && !logins.ContainsKey(name)) logins[name] = "";
        Server.SaveLogins(logins);
        Done(0);
    }
}
