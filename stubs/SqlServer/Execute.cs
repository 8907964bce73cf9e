// Running T-SQL statements of a session on the SQLite files: queries, DDL, and the rewriting of names and functions.
using System.Globalization;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

partial class Session
{
    Dictionary<string, object> pars = new();
    readonly HashSet<string> attached = new(StringComparer.OrdinalIgnoreCase);
    (int Status, int Cmd, long Rows)? pending;
    bool refreshSys;

    public void Batch(string text, Dictionary<string, object> p = null)
    {
        pars = p ?? new();
        try
        {
            foreach (var s in Sql.Parse(Sql.Lex(text))) Run(s);
            if (pending is { } d) W.Done(d.Status, d.Cmd, d.Rows); else W.Done(0, 0, 0);
        }
        catch (Exception e)
        {
            var (number, message, cls) = e switch
            {
                SqlError x => (x.Number, x.Message, x.Class),
                SqliteException x => Describe(x),
                InvalidOperationException x when x.Message.StartsWith("Must add values") => (137, "Must declare the scalar variable. " + x.Message, (byte)15),
                _ => (50000, e.Message, (byte)16),
            };
            Errors.Add($"{number}: {message}");
            if (Spid > 0) Console.WriteLine($"spid {Spid}: error {number}: {message}");
            FlushDone();
            W.Message(true, number, cls, message);
            W.Done(2, 0, 0);
        }
        finally
        {
            pending = null;
            foreach (var a in attached.ToList()) { try { Exec($"DETACH DATABASE \"{a}\""); } catch { } }
            attached.Clear();
        }
    }

    static (int, string, byte) Describe(SqliteException x)
    {
        var msg = System.Text.RegularExpressions.Regex.Match(x.Message, @"^SQLite Error \d+: '(.*)'\.$", System.Text.RegularExpressions.RegexOptions.Singleline) is { Success: true } g ? g.Groups[1].Value : x.Message;
        if (msg.StartsWith("no such table: ")) return (208, $"Invalid object name '{msg[15..]}'.", 16);
        if (msg.StartsWith("no such column: ")) return (207, $"Invalid column name '{msg[16..]}'.", 16);
        if (msg.StartsWith("UNIQUE constraint failed")) return (2627, "Violation of PRIMARY KEY constraint. Cannot insert duplicate key. " + msg, 14);
        if (msg.Contains("already exists")) return (2714, $"There is already an object named in the database. ({msg})", 16);
        return (102, msg, 15);
    }

    void FlushDone() { if (pending is { } d) W.Done(d.Status | 1, d.Cmd, d.Rows); pending = null; }
    void Done(int cmd, long rows = -1) { FlushDone(); pending = (rows >= 0 && !noCount ? 0x10 : 0, cmd, Math.Max(rows, 0)); }
    void Info(int number, string text) { FlushDone(); W.Message(false, number, 0, text); }
    void Rows(ResultSet rs, int cmd = 0xC1) { FlushDone(); W.Results(rs); Done(cmd, rs.Rows.Count); }

    void Run(Stmt s)
    {
        switch (s)
        {
            case Block b: foreach (var x in b.Body) Run(x); break;
            case IfStmt i:
                if (Convert.ToInt64(Scalar("SELECT CASE WHEN " + Translate(i.Cond) + " THEN 1 ELSE 0 END")) == 1) Run(i.Then);
                else if (i.Else != null) Run(i.Else);
                break;
            case Simple x when x.Toks.Count > 0: RunSimple(x.Toks); break;
        }
    }

    static string NameOf(Tok t) => t.Text;

    void RunSimple(List<Tok> t)
    {
        string w0 = t[0].Up, w1 = t.Count > 1 ? t[1].Up : "";
        switch (w0)
        {
            case "USE": Use(NameOf(t[1])); Done(0); return;
            case "SET": if (w1 == "NOCOUNT") noCount = t[2].Is("ON"); Done(0); return;
            // DECLARE and RETURN do nothing in this stub. In SQL Server, DECLARE creates the
            // variable and RETURN ends the batch; here the statements after RETURN still run.
            case "DECLARE": case "RETURN": Done(0); return;
            case "PRINT": Info(0, Scalar("SELECT " + Translate(t.Skip(1).ToList()))?.ToString() ?? ""); Done(0); return;
            case "BEGIN": Exec("BEGIN"); Done(0); return;
            case "COMMIT": case "ROLLBACK": Exec(w0); Done(0); return;
            // TRUNCATE becomes a DELETE here, so an identity column keeps counting from its last
            // value. In SQL Server, TRUNCATE TABLE resets the identity to its seed.
            case "TRUNCATE": Query(Sql.Lex("DELETE FROM").Concat(t.Skip(2)).ToList()); return;
            case "BACKUP": Backup(t); return;
            case "RESTORE": Restore(t); return;
            case "DBCC": Dbcc(t); return;
            case "KILL": Kill(t); return;
            case "EXEC": case "EXECUTE": Procedure(t); return;
            case var p when p.StartsWith("SP_"): Procedure(t.Prepend(new Tok(T.Word, "EXEC")).ToList()); return;
            case "CREATE" when w1 == "DATABASE": CreateDatabase(t); return;
            case "CREATE" when w1 == "LOGIN": ChangeLogin(t, true); return;
            case "CREATE" when w1 == "TABLE": CreateTable(t); return;
            case "CREATE" when t.Any(x => x.Is("INDEX")):
                t = t.Where(x => !x.Is("CLUSTERED") && !x.Is("NONCLUSTERED")).ToList();
                Query(t.Take(Sql.Close(t, t.FindIndex(x => x.Is("("))) + 1).ToList()); return;
            case "DROP" when w1 == "DATABASE": DropDatabase(t); return;
            case "ALTER" when w1 == "DATABASE": AlterDatabase(t); return;
            case "ALTER" when w1 == "LOGIN": ChangeLogin(t, false); return;
            case "ALTER" when w1 == "INDEX":
                // DISABLE only reindexes the table here, the same as REORGANIZE and REBUILD. In
                // SQL Server, ALTER INDEX DISABLE leaves the index unusable until it is rebuilt.
                int on = t.FindIndex(x => x.Is("ON")), end = t.FindIndex(on, x => x.Is("REORGANIZE") || x.Is("REBUILD") || x.Is("DISABLE"));
                Exec("REINDEX " + Translate(t.GetRange(on + 1, (end < 0 ? t.Count : end) - on - 1))); Done(0); return;
            case "ALTER" when w1 == "TABLE": AlterTable(t); return;
        }
        Query(t);
    }

    // ---- connection to the current database, with the functions and views T-SQL expects ----
    SqliteConnection Conn
    {
        get
        {
            if (conn != null) return conn;
            var e = Server.Find(Db) ?? throw new SqlError(911, $"Database '{Db}' does not exist. Make sure that the name is entered correctly.");
            conn = Open(e.Mdf);
            conn.CreateFunction("YEAR", (object v) => Sql.TryDate(v, out var d) ? d.Year : (object)null);
            conn.CreateFunction("MONTH", (object v) => Sql.TryDate(v, out var d) ? d.Month : (object)null);
            conn.CreateFunction("DAY", (object v) => Sql.TryDate(v, out var d) ? d.Day : (object)null);
            conn.CreateFunction("TSQL_CONVERT", (string type, object v) => Sql.Convert(type, v, -1));
            conn.CreateFunction("TSQL_CONVERT", (string type, object v, long style) => Sql.Convert(type, v, style));
            // OBJECT_ID returns the bare name as text here, even for an object that does not
            // exist. SQL Server returns an integer id, or NULL for a missing object.
            conn.CreateFunction("OBJECT_ID", (string n) => n?.Split('.').Last().Trim('[', ']'));
            // OBJECTPROPERTY returns 1 for any object and property here. SQL Server returns the
            // value of the requested property, or NULL for an invalid object.
            conn.CreateFunction("OBJECTPROPERTY", (object id, string p) => 1L);
            conn.CreateFunction("DB_ID", () => (long)Server.Find(Db).Id);
            conn.CreateFunction("DB_ID", (string n) => Server.Find(n) is { } x ? x.Id : (object)null);
            conn.CreateFunction("DB_NAME", () => Db);
            conn.CreateFunction("SERVERPROPERTY", (string p) => ServerProperty(p));
            conn.CreateFunction("LEN", (object v) => v is null or DBNull ? null : (object)(long)v.ToString().TrimEnd().Length);
            conn.CreateFunction("CHARINDEX", (string a, string b) => b == null || a == null ? 0L : b.IndexOf(a, StringComparison.OrdinalIgnoreCase) + 1L);
            conn.CreateFunction("TSQL_LEFT", (string s, long n) => s?[..(int)Math.Min(n, s.Length)]);
            conn.CreateFunction("TSQL_RIGHT", (string s, long n) => s?[(int)Math.Max(0, s.Length - n)..]);
            conn.CreateFunction("DATEADD", (string part, long n, object v) => Sql.TryDate(v, out var d) ? Sql.Canon(AddPart(d, part, n)) : null);
            conn.CreateFunction("DATEDIFF", (string part, object a, object b) => Sql.TryDate(a, out var x) && Sql.TryDate(b, out var y) ? DiffPart(x, y, part) : (object)null);
            // Any other datepart, such as week, quarter or dayofyear, returns the day here. SQL
            // Server returns those parts and raises an error for an invalid one.
            conn.CreateFunction("DATEPART", (string part, object v) => Sql.TryDate(v, out var d) ? (object)(long)(part.ToLowerInvariant() switch
            {
                "year" or "yy" or "yyyy" => d.Year, "month" or "mm" or "m" => d.Month, "hour" or "hh" => d.Hour, "minute" or "mi" or "n" => d.Minute,
                "second" or "ss" or "s" => d.Second, "weekday" or "dw" => (int)d.DayOfWeek + 1, _ => d.Day,
            }) : null);
            conn.CreateFunction("SUSER_SNAME", () => Login);
            conn.CreateFunction("HOST_NAME", () => Host);
            foreach (var sql in new[]
            {
                "CREATE TEMP VIEW sysobjects AS SELECT name, name AS id, CASE type WHEN 'table' THEN 'U' ELSE 'V' END AS xtype, CASE type WHEN 'table' THEN 'U' ELSE 'V' END AS type FROM main.sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%'",
                "CREATE TEMP VIEW syscolumns AS SELECT m.name AS id, p.name AS name, p.type AS xtype FROM main.sqlite_master m JOIN pragma_table_info(m.name, 'main') p WHERE m.type = 'table'",
                "CREATE TEMP TABLE sys_databases (name nvarchar(128), database_id int, state int, state_desc nvarchar(60))",
                "CREATE TEMP TABLE sys_master_files (database_id int, file_id int, name nvarchar(128), physical_name nvarchar(260), type tinyint, type_desc nvarchar(60))",
                "CREATE TEMP TABLE sys_sysprocesses (spid smallint, dbid smallint, loginame nvarchar(128), hostname nvarchar(128), program_name nvarchar(128), status nvarchar(30), cmd nvarchar(16))",
                "CREATE TEMP TABLE sys_syslogins (name nvarchar(128), loginname nvarchar(128), hasaccess int, isntname int)",
            }) Exec(sql);
            return conn;
        }
    }

    public static SqliteConnection Open(string mdf)
    {
        var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = mdf, Pooling = false, DefaultTimeout = 15 }.ToString());
        c.Open(); return c;
    }

    /// <summary>
    /// Any other datepart also counts as days here, so DATEADD(week, 1, d) adds one day, not the
    /// seven SQL Server adds.
    /// </summary>
    static DateTime AddPart(DateTime d, string part, long n) => part.ToLowerInvariant() switch
    {
        "year" or "yy" or "yyyy" => d.AddYears((int)n), "month" or "mm" or "m" => d.AddMonths((int)n),
        "hour" or "hh" => d.AddHours(n), "minute" or "mi" or "n" => d.AddMinutes(n), "second" or "ss" or "s" => d.AddSeconds(n),
        _ => d.AddDays(n),
    };

    /// <summary>
    /// Hour, minute and second differences are elapsed time cut to whole units here. SQL Server
    /// counts boundaries crossed, so 10:59 to 11:00 gives 1 hour there and 0 here.
    /// </summary>
    static long DiffPart(DateTime a, DateTime b, string part) => part.ToLowerInvariant() switch
    {
        "year" or "yy" or "yyyy" => b.Year - a.Year, "month" or "mm" or "m" => (b.Year - a.Year) * 12 + b.Month - a.Month,
        "hour" or "hh" => (long)(b - a).TotalHours, "minute" or "mi" or "n" => (long)(b - a).TotalMinutes,
        "second" or "ss" or "s" => (long)(b - a).TotalSeconds, _ => (b.Date - a.Date).Days,
    };

    static object ServerProperty(string p) => p?.ToLowerInvariant() switch
    {
        "productversion" => "10.50.1600.1", "productlevel" => "RTM", "edition" => "Express Edition (64-bit)", "engineedition" => 4L,
        "machinename" => Environment.MachineName, "servername" => Server.MachineInstance, "instancename" => "OKCHART",
        "isintegratedsecurityonly" => 0L, "collation" => "Korean_Wansung_CI_AS", _ => null,
    };

    public const string Version = "Microsoft SQL Server 2008 R2 (RTM) - 10.50.1600.1 (X64) \n\tSQL Server stand-in on SQLite";

    void Use(string name, bool announce = true)
    {
        var e = Server.Find(name) ?? throw new SqlError(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");
        if (e.Name == Db && conn != null) return;
        var old = Db; Close(); Db = e.Name;
        if (announce && Spid > 0) { FlushDone(); W.EnvChange(1, Db, old); W.Message(false, 5701, 0, $"Changed database context to '{Db}'.", 1); }
    }

    void Exec(string sql) { using var c = Conn.CreateCommand(); c.CommandText = sql; c.ExecuteNonQuery(); }

    object Scalar(string sql)
    {
        using var c = Command(sql);
        var v = c.ExecuteScalar(); return v is DBNull ? null : v;
    }

    SqliteCommand Command(string sql)
    {
        var c = Conn.CreateCommand(); c.CommandText = sql;
        if (refreshSys) { RefreshSys(); refreshSys = false; }
        foreach (var (k, v) in pars)
        {
            var name = (k.StartsWith("@") ? k : "@" + k).ToLowerInvariant();
            if (sql.Contains(name)) c.Parameters.AddWithValue(name, v switch
            {
                null => DBNull.Value, DateTime d => Sql.Canon(d), bool b => b ? 1L : 0L, decimal m => (double)m, _ => v,
            });
        }
        return c;
    }

    void Query(List<Tok> t)
    {
        int values = t.FindIndex(x => x.Is("VALUES")), ti = t.Count > 1 && t[1].Is("INTO") ? 2 : 1;
        if (t[0].Is("INSERT") && values > ti && !t.Take(values).Any(x => x.Is("(")))
        {
            // SQL Server fills the identity column itself when an INSERT names no columns.
            var names = t.GetRange(ti, values - ti).Where(x => x.IsName).ToList();
            var schema = names.Count == 3 ? Attach(names[0].Text) ?? "main" : "main";
            var cols = new List<string>();
            using (var ic = Command($"SELECT name, type, pk FROM pragma_table_info({new Tok(T.Str, names[^1].Text)}, '{schema}')"))
            using (var ir = ic.ExecuteReader())
                while (ir.Read()) if (!(ir.GetInt64(2) == 1 && ir.GetString(1) == "integer")) cols.Add(new Tok(T.QName, ir.GetString(0)).ToString());
            t = t.Take(values).Concat(Sql.Lex("(" + string.Join(", ", cols) + ")")).Concat(t.Skip(values)).ToList();
        }
        var sql = Translate(t);
        if (Environment.GetEnvironmentVariable("SQLSTANDIN_TRACE") != null) Console.WriteLine($"spid {Spid}: {sql}");
        using var c = Command(sql);
        using var r = c.ExecuteReader();
        if (r.FieldCount == 0) { Done(t[0].Up switch { "INSERT" => 0xC3, "DELETE" => 0xC4, "UPDATE" => 0xC5, _ => 0 }, t[0].Up is "INSERT" or "DELETE" or "UPDATE" ? r.RecordsAffected : -1); return; }
        Rows(Read(r, sql));
    }

    ResultSet Read(SqliteDataReader r, string sql)
    {
        var rs = new ResultSet(); var decl = new string[r.FieldCount];
        // The declared type as the CREATE TABLE wrote it (Microsoft.Data.Sqlite's own view drops the length).
        if (SQLitePCL.raw.sqlite3_prepare_v2(Conn.Handle, sql, out var stmt) == 0)
            using (stmt)
                for (int i = 0; i < r.FieldCount; i++) decl[i] = SQLitePCL.raw.sqlite3_column_decltype(stmt, i).utf8_to_string();
        while (r.Read()) { var row = new object[r.FieldCount]; r.GetValues(row); rs.Rows.Add(row); }
        for (int i = 0; i < r.FieldCount; i++)
        {
            var col = TypeOf(decl[i] ?? "", rs.Rows.Select(x => x[i]));
            col.Name = r.GetName(i); rs.Cols.Add(col);
            foreach (var row in rs.Rows) row[i] = Coerce(col, row[i]);
        }
        return rs;
    }

    /// <summary>The SQL Server type of a result column: its declared type, or for an expression the type of its values.</summary>
    public static Col TypeOf(string decl, IEnumerable<object> values)
    {
        var col = new Col(); var d = decl.ToLowerInvariant(); var b = d.Split('(', ' ')[0];
        var args = d.Contains('(') ? d.Split('(', ')')[1].Split(',') : Array.Empty<string>();
        if (b == "")
        {
            var v = values.FirstOrDefault(x => x is not DBNull && x != null);
            col.Kind = v switch
            {
                long l => values.Any(x => x is long y && (y > int.MaxValue || y < int.MinValue)) ? Kind.Int8 : Kind.Int4,
                double => Kind.Float, byte[] => Kind.VarBinary, _ => Kind.NVarChar,
            };
        }
        else col.Kind = b switch
        {
            "tinyint" => Kind.Int1, "smallint" => Kind.Int2, "int" or "integer" => Kind.Int4, "bigint" => Kind.Int8, "bit" => Kind.Bit,
            "real" => Kind.Real, "float" or "double" => Kind.Float, "decimal" or "numeric" => Kind.Decimal, "money" or "smallmoney" => Kind.Money,
            "datetime" or "smalldatetime" or "date" or "datetime2" => Kind.DateTime,
            "binary" or "varbinary" or "image" or "timestamp" or "rowversion" => Kind.VarBinary, _ => Kind.NVarChar,
        };
        if (col.Kind == Kind.Decimal && args.Length > 0) { col.Prec = byte.Parse(args[0]); col.Scale = args.Length > 1 ? byte.Parse(args[1]) : (byte)0; }
        if (col.Kind is Kind.NVarChar or Kind.VarBinary)
        {
            int limit = col.Kind == Kind.NVarChar ? 4000 : 8000;
            col.Size = args.Length > 0 && int.TryParse(args[0], out var n) ? n : limit;
            col.Max = d.Contains("max") || b.Contains("text") || b == "image" || col.Size > limit || b == "" ||
                      values.Any(v => v is string s ? s.Length > col.Size : v is byte[] a && a.Length > col.Size);
        }
        return col;
    }

    static object Coerce(Col c, object v)
    {
        if (v is null or DBNull) return DBNull.Value;
        try
        {
            return c.Kind switch
            {
                Kind.DateTime => Sql.TryDate(v, out var d) ? d : DBNull.Value,
                Kind.NVarChar => v is double f ? f.ToString(CultureInfo.InvariantCulture) : v is byte[] b ? System.Text.Encoding.Unicode.GetString(b) : v.ToString(),
                Kind.VarBinary => v is byte[] ? v : System.Text.Encoding.Unicode.GetBytes(v.ToString()),
                Kind.Real or Kind.Float => Convert.ToDouble(v, CultureInfo.InvariantCulture),
                Kind.Decimal or Kind.Money => Convert.ToDecimal(v, CultureInfo.InvariantCulture),
                _ => v is string s ? (object)(long)decimal.Parse(s, CultureInfo.InvariantCulture) : Convert.ToInt64(v),
            };
        }
        catch (FormatException) { return DBNull.Value; }
    }

    // ---- T-SQL -> SQLite ----
    string Translate(List<Tok> src)
    {
        var t = src.ToList();
        Sql.KeepNames(t);
        Sql.Concat(t, n => pars.TryGetValue(n, out var v) && v is string);
        var o = new List<Tok>(); var limits = new List<(int Depth, string N)>(); int depth = 0;
        Tok Raw(string s) => new(T.Word, s);
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i]; var next = i + 1 < t.Count ? t[i + 1] : null;
            if (k.Is("(")) depth++;
            if (k.Is(")"))
            {
                for (int l = limits.Count - 1; l >= 0; l--) if (limits[l].Depth == depth) { o.Add(Raw("LIMIT " + limits[l].N)); limits.RemoveAt(l); }
                depth--;
            }
            if (k.Is("TOP") && i > 0 && (t[i - 1].Is("SELECT") || t[i - 1].Is("DISTINCT")))
            {
                string n; if (next.Is("(")) { n = t[i + 2].Text; i += 3; } else { n = next.Text; i++; }
                // PERCENT is dropped, so TOP 10 PERCENT returns 10 rows here, not ten percent of
                // the rows as in SQL Server.
                if (i + 1 < t.Count && t[i + 1].Is("PERCENT")) i++;
                limits.Add((depth, n)); continue;
            }
            if (k.Is("WITH") && next != null && next.Is("(") && i + 2 < t.Count && t[i + 2].Up is "NOLOCK" or "ROWLOCK" or "UPDLOCK" or "READPAST" or "HOLDLOCK")
            { i = Sql.Close(t, i + 1); continue; }
            if (k.Kind == T.Param) { o.Add(new Tok(T.Param, k.Text.ToLowerInvariant())); continue; }
            if (k.Kind == T.Var)
            {
                // @@TRANCOUNT is always 0 here, even inside a transaction. SQL Server returns the
                // number of open transactions.
                o.Add(Raw(k.Up switch
                {
                    "@@IDENTITY" => "last_insert_rowid()", "@@ROWCOUNT" => "changes()", "@@SPID" => Spid.ToString(), "@@TRANCOUNT" => "0",
                    "@@VERSION" => new Tok(T.Str, Version).ToString(), "@@SERVERNAME" => new Tok(T.Str, Server.MachineInstance).ToString(),
                    _ => "NULL",
                }));
                continue;
            }
            if (k.IsName && (i == 0 || !t[i - 1].Is(".")))
            {
                var parts = new List<Tok> { k }; int j = i + 1;
                while (j < t.Count && t[j].Is("."))
                {
                    if (j + 1 < t.Count && t[j + 1].Is(".")) { parts.Add(null); j++; continue; }
                    if (j + 1 < t.Count && t[j + 1].IsName) { parts.Add(t[j + 1]); j += 2; } else break;
                }
                if (parts.Count > 1)
                {
                    if (parts.Count > 3) parts = parts.Skip(parts.Count - 3).ToList();
                    var obj = parts[^1]; var schema = parts[^2]?.Text; var db = parts.Count == 3 ? parts[0].Text : null;
                    if (string.Equals(schema, "sys", StringComparison.OrdinalIgnoreCase)) o.Add(Raw(SysObject(db, obj.Text)));
                    else if (parts.Count == 3 || string.Equals(schema, "dbo", StringComparison.OrdinalIgnoreCase))
                    {
                        var alias = db == null ? null : Attach(db);
                        if (alias != null) { o.Add(new Tok(T.QName, alias)); o.Add(new Tok(T.Op, ".")); }
                        o.Add(new Tok(T.QName, obj.Text));
                    }
                    else o.AddRange(t.GetRange(i, j - i));
                    i = j - 1; continue;
                }
                if (k.Kind == T.Word && next != null && next.Is("("))
                {
                    int close = Sql.Close(t, i + 1);
                    switch (k.Up)
                    {
                        case "GETDATE": case "SYSDATETIME": case "CURRENT_TIMESTAMP":
                            // These functions return local time to whole seconds here. SQL Server
                            // keeps fractions of a second, and SYSDATETIME returns datetime2.
                            o.Add(Raw("strftime('%Y-%m-%d %H:%M:%S','now','localtime')")); i = close; continue;
                        // IDENT_CURRENT ignores its table argument here and returns the
                        // connection's last rowid. SQL Server returns the last identity generated
                        // for that table in any session.
                        case "SCOPE_IDENTITY": case "IDENT_CURRENT": o.Add(Raw("last_insert_rowid()")); i = close; continue;
                        case "ISNULL": o.Add(Raw("ifnull")); continue;
                        case "SUBSTRING": o.Add(Raw("substr")); continue;
                        case "LEFT": o.Add(Raw("TSQL_LEFT")); continue;
                        case "RIGHT": o.Add(Raw("TSQL_RIGHT")); continue;
                        // NEWID returns 32 lowercase hex digits with no hyphens here, unlike SQL
                        // Server's hyphenated uniqueidentifier.
                        case "NEWID": o.Add(Raw("lower(hex(randomblob(16)))")); i = close; continue;
                        case "DATEADD": case "DATEDIFF": case "DATEPART":
                            o.Add(k); o.Add(next); o.Add(new Tok(T.Str, t[i + 2].Text)); i += 2; continue;
                        case "CONVERT":
                        case "CAST":
                            var inner = t.GetRange(i + 2, close - i - 2);
                            List<Tok> type, expr, rest = new();
                            if (k.Up == "CONVERT")
                            {
                                var parts2 = Sql.SplitCommas(inner); type = parts2[0]; expr = parts2[1];
                                if (parts2.Count > 2) rest = parts2[2];
                            }
                            else
                            {
                                int asAt = inner.FindLastIndex(x => x.Is("AS"));
                                expr = inner.Take(asAt).ToList(); type = inner.Skip(asAt + 1).ToList();
                            }
                            o.Add(Raw($"TSQL_CONVERT('{Sql.Join(type)}', {Translate(expr)}{(rest.Count > 0 ? ", " + Translate(rest) : "")})"));
                            i = close; continue;
                    }
                }
            }
            o.Add(k);
        }
        foreach (var l in limits) o.Add(Raw("LIMIT " + l.N));
        return Sql.Join(o);
    }

    /// <summary>Attaches database name for this batch; returns the schema name to use, or null for the current database.</summary>
    string Attach(string name)
    {
        if (string.Equals(name, Db, StringComparison.OrdinalIgnoreCase)) return null;
        var e = Server.Find(name) ?? throw new SqlError(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");
        if (attached.Add(e.Name)) Exec($"ATTACH DATABASE '{e.Mdf.Replace("'", "''")}' AS \"{e.Name}\"");
        return e.Name;
    }

    string SysObject(string db, string name)
    {
        var schema = db == null ? "main" : "\"" + (Attach(db) ?? "main") + "\"";
        switch (name.ToLowerInvariant())
        {
            // sys.views and sys.objects list only tables, each typed 'U', with the name as
            // object_id. In SQL Server, sys.views lists views and object_id is an integer.
            case "tables": case "objects": case "views":
                return $"(SELECT name, name AS object_id, 'U' AS type FROM {schema}.sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%')";
            case "indexes":
                return $"(SELECT name, tbl_name AS object_id FROM {schema}.sqlite_master WHERE type = 'index')";
            case "columns":
                return $"(SELECT p.name AS name, m.name AS object_id, p.cid + 1 AS column_id FROM {schema}.sqlite_master m JOIN pragma_table_info(m.name, '{schema.Trim('"')}') p WHERE m.type = 'table')";
            case "databases": case "sysdatabases": refreshSys = true; return "temp.sys_databases";
            case "master_files": case "database_files": case "sysaltfiles": refreshSys = true; return "temp.sys_master_files";
            case "sysprocesses": case "dm_exec_sessions": refreshSys = true; return "temp.sys_sysprocesses";
            case "syslogins": case "server_principals": case "sql_logins": refreshSys = true; return "temp.sys_syslogins";
        }
        throw new SqlError(208, $"Invalid object name 'sys.{name}'.");
    }

    void RefreshSys()
    {
        var dbs = Server.Databases();
        List<Session> sessions; lock (Server.Lock) sessions = Server.Sessions.ToList();
        var sql = new List<string> { "DELETE FROM temp.sys_databases", "DELETE FROM temp.sys_master_files", "DELETE FROM temp.sys_sysprocesses", "DELETE FROM temp.sys_syslogins" };
        string Q(string s) => new Tok(T.Str, s ?? "").ToString();
        // Only tempdb, model and msdb are added as system databases here. SQL Server also lists
        // master, with database_id 1.
        foreach (var (n, id) in new[] { ("tempdb", 2), ("model", 3), ("msdb", 4) }) sql.Add($"INSERT INTO temp.sys_databases VALUES ({Q(n)}, {id}, 0, 'ONLINE')");
        foreach (var d in dbs)
        {
            sql.Add($"INSERT INTO temp.sys_databases VALUES ({Q(d.Name)}, {d.Id}, 0, 'ONLINE')");
            sql.Add($"INSERT INTO temp.sys_master_files VALUES ({d.Id}, 1, {Q(d.Name)}, {Q(d.Mdf)}, 0, 'ROWS')");
            sql.Add($"INSERT INTO temp.sys_master_files VALUES ({d.Id}, 2, {Q(d.Name + "_log")}, {Q(d.Ldf)}, 1, 'LOG')");
        }
        foreach (var s in sessions)
            sql.Add($"INSERT INTO temp.sys_sysprocesses VALUES ({s.Spid}, {Server.Find(s.Db)?.Id ?? 1}, {Q(s.Login)}, {Q(s.Host)}, {Q(s.ProgramName)}, {Q(s.Status)}, 'AWAITING COMMAND')");
        var names = Server.Logins().Keys.Concat(sessions.Select(s => s.Login).Where(l => l.Contains('\\'))).Distinct(StringComparer.OrdinalIgnoreCase);
        foreach (var n in names) sql.Add($"INSERT INTO temp.sys_syslogins VALUES ({Q(n)}, {Q(n)}, 1, {(n.Contains('\\') ? 1 : 0)})");
        foreach (var s in sql) Exec(s);
    }

    // ---- DDL ----
    void CreateTable(List<Tok> t)
    {
        int open = t.FindIndex(x => x.Is("(")), close = Sql.Close(t, open);
        var name = Translate(t.GetRange(2, open - 2));
        var items = Sql.SplitCommas(t.GetRange(open + 1, close - open - 1));
        var identity = items.Where(x => x.Any(y => y.Is("IDENTITY"))).Select(x => x[0].Text).FirstOrDefault();
        var defs = new List<string>();
        foreach (var it in items)
        {
            if (it.Count == 0) continue;
            int k = it[0].Is("CONSTRAINT") ? 2 : 0;
            if (it[k].Is("PRIMARY") || it[k].Is("UNIQUE"))
            {
                int po = it.FindIndex(x => x.Is("(")); var cols = Sql.SplitCommas(it.GetRange(po + 1, Sql.Close(it, po) - po - 1)).Select(c => c[0]).ToList();
                if (cols.Count == 1 && cols[0].Text == identity) continue;
                defs.Add((it[k].Is("UNIQUE") ? "UNIQUE (" : "PRIMARY KEY (") + string.Join(", ", cols) + ")");
                continue;
            }
            // FOREIGN KEY, CHECK and named constraints other than PRIMARY KEY or UNIQUE are
            // dropped here, so none of the enforcement SQL Server does for them happens.
            if (k == 2 || it[0].Is("FOREIGN") || it[0].Is("CHECK")) continue;
            defs.Add(ColumnDef(it));
        }
        Exec($"CREATE TABLE {name} ({string.Join(", ", defs)})");
        Done(0);
    }

    /// <summary>One T-SQL column definition as SQLite's; the declared type is kept (lower case) for result metadata.</summary>
    string ColumnDef(List<Tok> it)
    {
        var sb = new System.Text.StringBuilder(new Tok(T.QName, it[0].Text).ToString());
        int i = 1; var type = it[i++].Text.ToLowerInvariant();
        if (i < it.Count && it[i].Is("("))
        {
            int c = Sql.Close(it, i); var a = Sql.Join(it.GetRange(i + 1, c - i - 1)).Replace(" ", "").ToLowerInvariant();
            type += a == "max" ? " max" : "(" + a + ")"; i = c + 1;
        }
        if (it.Any(x => x.Is("IDENTITY"))) return sb + " integer PRIMARY KEY AUTOINCREMENT";
        sb.Append(' ').Append(type);
        for (; i < it.Count; i++)
        {
            if (it[i].Is("NOT") && i + 1 < it.Count && it[i + 1].Is("NULL")) { sb.Append(" NOT NULL"); i++; }
            else if (it[i].Is("PRIMARY")) sb.Append(" PRIMARY KEY");
            else if (it[i].Is("UNIQUE")) sb.Append(" UNIQUE");
            else if (it[i].Is("DEFAULT"))
            {
                int e = Sql.OperandEnd(it, i + 1);
                sb.Append(" DEFAULT (").Append(Translate(it.GetRange(i + 1, e - i - 1))).Append(')'); i = e - 1;
            }
        }
        if (type.Contains("char") || type.Contains("text")) sb.Append(" COLLATE NOCASE");
        return sb.ToString();
    }

    void AlterTable(List<Tok> t)
    {
        int at = t.FindIndex(2, x => x.Is("ADD") || x.Is("DROP") || x.Is("ALTER"));
        var name = Translate(t.GetRange(2, at - 2));
        var rest = t.Skip(at + 1).ToList();
        // Only ADD column, which loses NOT NULL, and DROP COLUMN change the table here. ADD
        // CONSTRAINT, ALTER COLUMN and other forms complete with no effect, unlike in SQL Server.
        if (t[at].Is("ADD") && !rest[0].Is("CONSTRAINT") && !rest[0].Is("PRIMARY"))
            foreach (var col in Sql.SplitCommas(rest))
                Exec($"ALTER TABLE {name} ADD COLUMN {ColumnDef(col).Replace(" NOT NULL", "")}");
        else if (t[at].Is("DROP") && rest[0].Is("COLUMN"))
            Exec($"ALTER TABLE {name} DROP COLUMN {new Tok(T.QName, rest[1].Text)}");
        Done(0);
    }
}
