// Stand-in for SQL Server Management Objects (SMO), namespace Microsoft.SqlServer.Management.Common
// (ServerConnection and its exceptions). The real package needs a real SQL Server and Windows'
// native network layer; this one sends plain T-SQL through System.Data.SqlClient. Only the
// members the project's files call are here.
using System;
using System.Data;
using System.Data.SqlClient;

namespace Microsoft.SqlServer.Management.Common
{
    public enum AutoDisconnectMode
    {
        DisconnectIfPooled = 0,
        NoAutoDisconnect = 1
    }

    public delegate void ServerMessageEventHandler(object sender, ServerMessageEventArgs e);

    public class ServerMessageEventArgs : EventArgs
    {
        public ServerMessageEventArgs(SqlError error) { Error = error; }

        /// <summary>The server's message (Nothing when the server sent none).</summary>
        public SqlError Error { get; private set; }
    }

    /// <summary>The connection could not be opened; the SqlClient error is the inner exception.</summary>
    public class ConnectionFailureException : Exception
    {
        public ConnectionFailureException(string message) : base(message) { }
        public ConnectionFailureException(string message, Exception innerException) : base(message, innerException) { }
    }

    /// <summary>A statement failed on the server; the SqlException is the inner exception.</summary>
    public class ExecutionFailureException : Exception
    {
        public ExecutionFailureException(string message, Exception innerException) : base(message, innerException) { }
    }

    /// <summary>
    /// One connection to a server. LoginSecure (the default) connects as the Windows-login form
    /// DOMAIN\user of the current user with no password, which the SQL Server stand-in accepts
    /// as Windows authentication (Mono's SqlClient cannot do integrated security).
    /// </summary>
    public sealed class ServerConnection
    {
        private SqlConnection _connection;

        public ServerConnection(string serverInstance)
        {
            ServerInstance = serverInstance;
            LoginSecure = true;
            Login = string.Empty;
            Password = string.Empty;
            DatabaseName = string.Empty;
        }

        public string ServerInstance { get; private set; }
        public bool LoginSecure { get; set; }
        public string Login { get; set; }
        public string Password { get; set; }
        public string DatabaseName { get; set; }
        public bool NonPooledConnection { get; set; }
        public AutoDisconnectMode AutoDisconnectMode { get; set; }

        public bool IsOpen
        {
            get { return _connection != null && _connection.State == ConnectionState.Open; }
        }

        public bool InUse
        {
            get { return IsOpen; }
        }

        public void Connect()
        {
            if (IsOpen) return;
            _connection = Open(ConnectionString(DatabaseName, !NonPooledConnection));
        }

        public void Disconnect()
        {
            if (_connection == null) return;
            _connection.Dispose();
            _connection = null;
        }

        public object ExecuteScalar(string sqlCommand)
        {
            return Execute(sqlCommand, null, c => c.ExecuteScalar());
        }

        public int ExecuteNonQuery(string sqlCommand)
        {
            return Execute(sqlCommand, null, c => c.ExecuteNonQuery());
        }

        internal DataTable ExecuteTable(string sqlCommand)
        {
            return Execute(sqlCommand, null, c =>
            {
                var table = new DataTable();
                using (var reader = c.ExecuteReader()) table.Load(reader);
                return table;
            });
        }

        /// <summary>Runs a statement, handing the server's info messages (e.g. "10 percent processed.") to onMessage as they arrive.</summary>
        internal void ExecuteWithMessages(string sqlCommand, SqlInfoMessageEventHandler onMessage)
        {
            Execute(sqlCommand, onMessage, c => c.ExecuteNonQuery());
        }

        /// <summary>Runs a batch on a connection of its own in the given database and returns every result set.</summary>
        internal DataSet ExecuteInDatabase(string databaseName, string sqlCommand)
        {
            using (var connection = Open(ConnectionString(databaseName, false)))
            using (var command = new SqlCommand(sqlCommand, connection) { CommandTimeout = 0 })
            {
                var result = new DataSet();
                try
                {
                    new SqlDataAdapter(command).Fill(result);
                }
                catch (SqlException ex)
                {
                    throw new ExecutionFailureException("An exception occurred while executing a Transact-SQL statement or batch.", ex);
                }
                return result;
            }
        }

        private T Execute<T>(string sqlCommand, SqlInfoMessageEventHandler onMessage, Func<SqlCommand, T> run)
        {
            Connect();
            if (onMessage != null) _connection.InfoMessage += onMessage;
            try
            {
                using (var command = new SqlCommand(sqlCommand, _connection) { CommandTimeout = 0 })
                {
                    return run(command);
                }
            }
            catch (SqlException ex)
            {
                throw new ExecutionFailureException("An exception occurred while executing a Transact-SQL statement or batch.", ex);
            }
            finally
            {
                if (onMessage != null && _connection != null) _connection.InfoMessage -= onMessage;
            }
        }

        private string ConnectionString(string databaseName, bool pooling)
        {
            var builder = new SqlConnectionStringBuilder { DataSource = ServerInstance, Pooling = pooling };
            if (LoginSecure)
            {
                builder.UserID = Environment.UserDomainName + "\\" + Environment.UserName;
                builder.Password = string.Empty;
            }
            else
            {
                builder.UserID = Login;
                builder.Password = Password;
            }
            if (!string.IsNullOrEmpty(databaseName)) builder.InitialCatalog = databaseName;
            return builder.ConnectionString;
        }

        private SqlConnection Open(string connectionString)
        {
            var connection = new SqlConnection(connectionString);
            try
            {
                connection.Open();
                return connection;
            }
            catch (Exception ex)
            {
                connection.Dispose();
                throw new ConnectionFailureException(string.Format("Failed to connect to server {0}.", ServerInstance), ex);
            }
        }
    }
}
