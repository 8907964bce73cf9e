// Stand-in for SQL Server Management Objects (SMO), assembly Microsoft.SqlServer.Smo, namespace
// Microsoft.SqlServer.Management.Smo. The real package needs a real SQL Server and Windows'
// native network layer; this one does SMO's work by sending plain T-SQL through
// System.Data.SqlClient (to the SQL Server stand-in in stubs/SqlServer). Only the members the
// project's files call are here. Failures come wrapped as SMO wraps them:
// FailedOperationException -> ExecutionFailureException -> SqlException.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Microsoft.SqlServer.Management.Common;

namespace Microsoft.SqlServer.Management.Smo
{
    public class FailedOperationException : Exception
    {
        public FailedOperationException(string message) : base(message) { }
        public FailedOperationException(string message, Exception innerException) : base(message, innerException) { }
    }

    public class InvalidSmoOperationException : Exception
    {
        public InvalidSmoOperationException(string message) : base(message) { }
    }

    public enum ShrinkMethod { Default }

    public enum RepairType { None }

    public enum IndexKeyType { None, DriPrimaryKey, DriUniqueKey }

    internal static class Tsql
    {
        /// <summary>[name], with ] doubled.</summary>
        internal static string Id(string name) { return "[" + name.Replace("]", "]]") + "]"; }

        /// <summary>N'text', with ' doubled.</summary>
        internal static string Str(string text) { return "N'" + text.Replace("'", "''") + "'"; }

        /// <summary>Runs action; any failure other than SMO's own comes back as FailedOperationException("X failed for Y 'name'.").</summary>
        internal static T Run<T>(string what, Func<T> action)
        {
            try
            {
                return action();
            }
            catch (Exception ex) when (!(ex is FailedOperationException))
            {
                throw new FailedOperationException(what, ex);
            }
        }

        internal static void Run(string what, Action action)
        {
            Run<object>(what, () => { action(); return null; });
        }
    }

    public abstract class NamedSmoObject
    {
        public string Name { get; internal set; }
    }

    /// <summary>A collection looked up by position or by name (case-insensitive, as the server's collation); a missing name gives Nothing.</summary>
    public class SmoCollection<T> : IEnumerable<T> where T : NamedSmoObject
    {
        private readonly Func<IEnumerable<T>> _load;
        private List<T> _items;

        internal SmoCollection(Func<IEnumerable<T>> load) { _load = load; }

        private List<T> Items
        {
            get { return _items ?? (_items = _load().ToList()); }
        }

        public int Count { get { return Items.Count; } }

        public T this[int index] { get { return Items[index]; } }

        public T this[string name]
        {
            get { return Items.FirstOrDefault(i => string.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase)); }
        }

        public bool Contains(string name) { return this[name] != null; }

        public void Add(T item) { Items.Add(item); }

        public IEnumerator<T> GetEnumerator() { return Items.GetEnumerator(); }

        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public sealed class Server
    {
        public Server(ServerConnection serverConnection) { ConnectionContext = serverConnection; }

        public Server(string serverName) : this(new ServerConnection(serverName)) { }

        public ServerConnection ConnectionContext { get; private set; }

        public string Name { get { return ConnectionContext.ServerInstance; } }

        /// <summary>Read from the server on each use, so attach, detach and drop show at once.</summary>
        public SmoCollection<Database> Databases
        {
            get
            {
                return new SmoCollection<Database>(() =>
                    ConnectionContext.ExecuteTable("SELECT name, database_id FROM sys.databases").Rows.Cast<DataRow>()
                        .Select(r => new Database(this, (string)r["name"], Convert.ToInt32(r["database_id"]) <= 4)));
            }
        }

        public LoginCollection Logins { get { return new LoginCollection(this); } }

        public Version Version
        {
            get { return new Version(Convert.ToString(ConnectionContext.ExecuteScalar("SELECT SERVERPROPERTY('ProductVersion')"))); }
        }

        public void AttachDatabase(string name, StringCollection files)
        {
            var fileList = string.Join(", ", files.Cast<string>().Select(f => "(FILENAME = " + Tsql.Str(f) + ")"));
            Tsql.Run(Failed("Attach database"), () =>
                ConnectionContext.ExecuteNonQuery("CREATE DATABASE " + Tsql.Id(name) + " ON " + fileList + " FOR ATTACH"));
        }

        public void DetachDatabase(string databaseName, bool updateStatistics, bool removeFulltextIndexFile)
        {
            var sql = "EXEC master.dbo.sp_detach_db @dbname = " + Tsql.Str(databaseName);
            if (!updateStatistics) sql += ", @skipchecks = N'true'";
            Tsql.Run(Failed("Detach database"), () => ConnectionContext.ExecuteNonQuery(sql));
        }

        /// <summary>Ends every session in the database except this connection's own.</summary>
        public void KillAllProcesses(string databaseName)
        {
            Tsql.Run(Failed("KillAllProcesses"), () =>
            {
                var spids = ConnectionContext.ExecuteTable("SELECT spid FROM sys.sysprocesses WHERE dbid = DB_ID(" + Tsql.Str(databaseName) + ") AND spid <> @@SPID");
                foreach (DataRow row in spids.Rows)
                {
                    ConnectionContext.ExecuteNonQuery("KILL " + Convert.ToInt32(row["spid"]));
                }
            });
        }

        public void KillDatabase(string database)
        {
            KillAllProcesses(database);
            Tsql.Run(Failed("KillDatabase"), () => ConnectionContext.ExecuteNonQuery("DROP DATABASE " + Tsql.Id(database)));
        }

        public int GetActiveDBConnectionCount(string dbName)
        {
            return Tsql.Run(Failed("GetActiveDBConnectionCount"), () => CountSessions(dbName));
        }

        internal int CountSessions(string dbName)
        {
            return Convert.ToInt32(ConnectionContext.ExecuteScalar("SELECT COUNT(*) FROM sys.sysprocesses WHERE dbid = DB_ID(" + Tsql.Str(dbName) + ")"));
        }

        private string Failed(string operation)
        {
            return string.Format("{0} failed for Server '{1}'. ", operation, Name);
        }
    }

    public sealed class Database : NamedSmoObject
    {
        internal Database(Server parent, string name, bool isSystemObject)
        {
            Parent = parent;
            Name = name;
            IsSystemObject = isSystemObject;
        }

        public Server Parent { get; private set; }

        /// <summary>master, tempdb, model and msdb (database_id 1-4).</summary>
        public bool IsSystemObject { get; private set; }

        /// <summary>The folder of the primary data file.</summary>
        public string PrimaryFilePath
        {
            get
            {
                var files = Parent.ConnectionContext.ExecuteTable("SELECT physical_name, type FROM sys.master_files WHERE database_id = DB_ID(" + Tsql.Str(Name) + ")");
                var data = files.Rows.Cast<DataRow>().First(r => Convert.ToInt32(r["type"]) == 0);
                var path = (string)data["physical_name"];
                return path.Substring(0, Math.Max(0, path.LastIndexOfAny(new[] { '\\', '/' })));
            }
        }

        public SmoCollection<Table> Tables
        {
            get
            {
                return new SmoCollection<Table>(() =>
                    Parent.ConnectionContext.ExecuteTable("SELECT name FROM " + Tsql.Id(Name) + ".sys.tables").Rows.Cast<DataRow>()
                        .Select(r => new Table(this, (string)r["name"], true)));
            }
        }

        public int ActiveConnections { get { return Parent.CountSessions(Name); } }

        /// <summary>Runs the batch in this database and returns its result sets.</summary>
        public DataSet ExecuteWithResults(string sqlCommand)
        {
            return Tsql.Run(Failed("ExecuteWithResults"), () => Parent.ConnectionContext.ExecuteInDatabase(Name, sqlCommand));
        }

        /// <summary>
        /// This stub ignores percentFreeSpace and shrinkMethod, because the DBCC SHRINKDATABASE it
        /// sends names only the database; SMO passes the requested free-space percentage on to the
        /// server.
        /// </summary>
        public void Shrink(int percentFreeSpace, ShrinkMethod shrinkMethod)
        {
            Tsql.Run(Failed("Shrink"), () => Parent.ConnectionContext.ExecuteNonQuery("DBCC SHRINKDATABASE(" + Tsql.Str(Name) + ")"));
        }

        /// <summary>Runs DBCC CHECKDB and returns the errors it reports (empty when the database is sound).</summary>
        public StringCollection CheckTables(RepairType repairType)
        {
            // repairType is ignored, so only a plain DBCC CHECKDB with no repair option is sent.
            // Only ExecutionFailureException is turned into messages; any other failure leaves the
            // method as it is, without the FailedOperationException wrapping used elsewhere.
            var errors = new StringCollection();
            try
            {
                Parent.ConnectionContext.ExecuteNonQuery("DBCC CHECKDB(" + Tsql.Str(Name) + ")");
            }
            catch (ExecutionFailureException ex)
            {
                foreach (SqlError error in ((SqlException)ex.InnerException).Errors) errors.Add(error.Message);
            }
            return errors;
        }

        private string Failed(string operation)
        {
            return string.Format("{0} failed for Database '{1}'. ", operation, Name);
        }
    }

    public sealed class LoginCollection
    {
        private readonly Server _server;

        internal LoginCollection(Server server) { _server = server; }

        /// <summary>The login of that name, or Nothing.</summary>
        public Login this[string name]
        {
            get
            {
                var rows = _server.ConnectionContext.ExecuteTable("SELECT name, hasaccess FROM sys.syslogins WHERE name = " + Tsql.Str(name)).Rows;
                if (rows.Count == 0) return null;
                return new Login(_server, (string)rows[0]["name"], Convert.ToInt32(rows[0]["hasaccess"]) != 0);
            }
        }
    }

    public sealed class Login : NamedSmoObject
    {
        private readonly Server _server;

        internal Login(Server server, string name, bool hasAccess)
        {
            _server = server;
            Name = name;
            HasAccess = hasAccess;
        }

        public bool HasAccess { get; private set; }

        public void Rename(string newname)
        {
            Tsql.Run(Failed("Rename"), () => _server.ConnectionContext.ExecuteNonQuery("ALTER LOGIN " + Tsql.Id(Name) + " WITH NAME = " + Tsql.Id(newname)));
            Name = newname;
        }

        public void ChangePassword(string newPassword)
        {
            Tsql.Run(Failed("ChangePassword"), () => _server.ConnectionContext.ExecuteNonQuery("ALTER LOGIN " + Tsql.Id(Name) + " WITH PASSWORD = " + Tsql.Str(newPassword)));
        }

        /// <summary>Sends changed properties; Rename and ChangePassword have already been sent, and no other property can change here.</summary>
        public void Alter() { }

        private string Failed(string operation)
        {
            return string.Format("{0} failed for Login '{1}'. ", operation, Name);
        }
    }

    /// <summary>
    /// A table of a database (schema dbo). Tables and their indexes are read from the server;
    /// columns and foreign keys are only what the caller adds (the stand-in reads no column
    /// catalog), and Create/Alter of a table definition are not supported.
    /// </summary>
    public sealed class Table : NamedSmoObject
    {
        private readonly bool _onServer;

        public Table(Database parent, string name) : this(parent, name, false) { }

        internal Table(Database parent, string name, bool onServer)
        {
            Parent = parent;
            Name = name;
            _onServer = onServer;
            Columns = new SmoCollection<Column>(() => new Column[0]);
            ForeignKeys = new SmoCollection<ForeignKey>(() => new ForeignKey[0]);
            Indexes = new SmoCollection<Index>(LoadIndexes);
        }

        public Database Parent { get; private set; }

        /// <summary>sys.tables lists user tables only.</summary>
        public bool IsSystemObject { get { return false; } }

        public SmoCollection<Column> Columns { get; private set; }
        public SmoCollection<Index> Indexes { get; private set; }
        public SmoCollection<ForeignKey> ForeignKeys { get; private set; }

        internal string FullName
        {
            get { return Tsql.Id(Parent.Name) + ".[dbo]." + Tsql.Id(Name); }
        }

        public void Create() { NotScripted("Create"); }

        public void Alter() { NotScripted("Alter"); }

        private void NotScripted(string operation)
        {
            throw new FailedOperationException(string.Format("{0} failed for Table 'dbo.{1}'. ", operation, Name),
                new NotSupportedException("The SMO stand-in does not script table definitions."));
        }

        private IEnumerable<Index> LoadIndexes()
        {
            if (!_onServer) return new Index[0];
            var db = Tsql.Id(Parent.Name);
            return Parent.Parent.ConnectionContext
                .ExecuteTable("SELECT name FROM " + db + ".sys.indexes WHERE object_id = OBJECT_ID(" + Tsql.Str(FullName) + ") AND name IS NOT NULL")
                .Rows.Cast<DataRow>().Select(r => new Index(this, (string)r["name"]));
        }
    }

    public sealed class DataType
    {
        // Only passed from one Column to another by the callers.
    }

    public sealed class Column : NamedSmoObject
    {
        public Column(Table parent, string name, DataType dataType)
        {
            Parent = parent;
            Name = name;
            DataType = dataType;
        }

        public Table Parent { get; private set; }
        /// <summary>
        /// This stub keeps column settings only in memory. Table.Create and Alter always throw, so
        /// none of these values ever reach the server.
        /// </summary>
        public DataType DataType { get; set; }
        public bool Identity { get; set; }
        public long IdentityIncrement { get; set; }
        public long IdentitySeed { get; set; }
        public bool Computed { get; set; }
        public string ComputedText { get; set; }
        public string Collation { get; set; }
        public string Default { get; set; }
        public string DefaultSchema { get; set; }
        public bool Nullable { get; set; }
    }

    public sealed class Index : NamedSmoObject
    {
        public Index(Table parent, string name)
        {
            Parent = parent;
            Name = name;
            IndexedColumns = new SmoCollection<IndexedColumn>(() => new IndexedColumn[0]);
        }

        public Table Parent { get; private set; }
        /// <summary>
        /// Indexes read from the server carry only their name. IndexKeyType, IsClustered, IsUnique
        /// and FillFactor keep their defaults rather than the server's values, and any value set is
        /// never sent.
        /// </summary>
        public IndexKeyType IndexKeyType { get; set; }
        public bool IsClustered { get; set; }
        public bool IsUnique { get; set; }

        /// <summary>0: the server default.</summary>
        public byte FillFactor { get; set; }

        public SmoCollection<IndexedColumn> IndexedColumns { get; private set; }

        /// <summary>Reorganizes every index of the parent table.</summary>
        public void ReorganizeAllIndexes()
        {
            Tsql.Run(string.Format("ReorganizeAllIndexes failed for Index '{0}'. ", Name), () =>
                Parent.Parent.Parent.ConnectionContext.ExecuteNonQuery("ALTER INDEX ALL ON " + Parent.FullName + " REORGANIZE"));
        }
    }

    public sealed class IndexedColumn : NamedSmoObject
    {
        public IndexedColumn(Index index, string name, bool descending)
        {
            Parent = index;
            Name = name;
            Descending = descending;
        }

        public Index Parent { get; private set; }
        public bool Descending { get; set; }
    }

    public sealed class ForeignKey : NamedSmoObject
    {
        public ForeignKey(Table table, string name)
        {
            Parent = table;
            Name = name;
            Columns = new SmoCollection<ForeignKeyColumn>(() => new ForeignKeyColumn[0]);
        }

        public Table Parent { get; private set; }
        public string ReferencedTable { get; set; }
        public string ReferencedTableSchema { get; set; }
        public SmoCollection<ForeignKeyColumn> Columns { get; private set; }
    }

    public sealed class ForeignKeyColumn : NamedSmoObject
    {
        public ForeignKeyColumn(ForeignKey foreignKey, string name, string referencedColumn)
        {
            Parent = foreignKey;
            Name = name;
            ReferencedColumn = referencedColumn;
        }

        public ForeignKey Parent { get; private set; }
        public string ReferencedColumn { get; set; }
    }
}
