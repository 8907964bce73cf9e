// Stand-in for SQL Server Management Objects (SMO): Backup and Restore of
// Microsoft.SqlServer.Management.Smo (SmoExtended in the real package). They send BACKUP
// DATABASE / RESTORE DATABASE through System.Data.SqlClient and raise PercentComplete from the
// server's "N percent processed." messages and Complete when the statement has finished.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Text.RegularExpressions;
using Microsoft.SqlServer.Management.Common;

namespace Microsoft.SqlServer.Management.Smo
{
    /// <summary>
    /// Builds BACKUP DATABASE or RESTORE DATABASE statements from the properties and runs them on
    /// the server connection. Each "N percent processed." message raises PercentComplete, and
    /// Complete gets the last other message after the statement ends.
    /// </summary>
    public enum DeviceType { File = 2 }

    public enum BackupActionType { Database = 0 }

    public enum RestoreActionType { Database = 0, Files = 1 }

    public enum BackupTruncateLogType { TruncateOnly = 0, Truncate = 2 }

    public delegate void PercentCompleteEventHandler(object sender, PercentCompleteEventArgs e);

    public sealed class PercentCompleteEventArgs : ServerMessageEventArgs
    {
        internal PercentCompleteEventArgs(SqlError error, int percent) : base(error) { Percent = percent; }

        public int Percent { get; private set; }
    }

    public sealed class BackupDeviceItem
    {
        public BackupDeviceItem() { }

        public BackupDeviceItem(string name, DeviceType deviceType)
        {
            Name = name;
            DeviceType = deviceType;
        }

        public string Name { get; set; }
        public DeviceType DeviceType { get; set; }
    }

    public sealed class BackupDeviceList : List<BackupDeviceItem> { }

    public abstract class BackupRestoreBase
    {
        private static readonly Regex PercentMessage = new Regex(@"^\s*(\d+) percent processed\.", RegexOptions.IgnoreCase);

        protected BackupRestoreBase()
        {
            Devices = new BackupDeviceList();
            PercentCompleteNotification = 10;
        }

        public string Database { get; set; }
        public BackupDeviceList Devices { get; private set; }

        /// <summary>STATS = n: the server reports progress every n percent.</summary>
        public int PercentCompleteNotification { get; set; }

        public event PercentCompleteEventHandler PercentComplete;
        public event ServerMessageEventHandler Complete;

        /// <summary>DISK = N'path', ... for each device.</summary>
        internal string DeviceList
        {
            get { return string.Join(", ", Devices.Select(d => "DISK = " + Tsql.Str(d.Name))); }
        }

        internal void Execute(Server srv, string operation, string sqlCommand)
        {
            SqlError last = null;
            SqlInfoMessageEventHandler onMessage = (sender, e) =>
            {
                foreach (SqlError error in e.Errors)
                {
                    var match = PercentMessage.Match(error.Message);
                    if (match.Success)
                    {
                        PercentComplete?.Invoke(this, new PercentCompleteEventArgs(error, int.Parse(match.Groups[1].Value)));
                    }
                    else
                    {
                        last = error;
                    }
                }
            };
            Tsql.Run(string.Format("{0} failed for Server '{1}'. ", operation, srv.Name), () => srv.ConnectionContext.ExecuteWithMessages(sqlCommand, onMessage));
            Complete?.Invoke(this, new ServerMessageEventArgs(last));
        }
    }

    public sealed class Backup : BackupRestoreBase
    {
        public BackupActionType Action { get; set; }
        public string BackupSetDescription { get; set; }
        public bool Initialize { get; set; }
        public bool Checksum { get; set; }
        public bool ContinueAfterError { get; set; }
        public bool Incremental { get; set; }
        public BackupTruncateLogType LogTruncation { get; set; }

        /// <summary>A full backup of Database to the devices, overwriting what they hold.</summary>
        public void SqlBackup(Server srv)
        {
            // WITH INIT is always sent, and Initialize, Incremental, Action and LogTruncation are
            // never read. Unlike SMO, where Initialize chooses INIT and Incremental asks for a
            // differential backup, this stub only makes full backups that overwrite the devices.
            var sql = "BACKUP DATABASE " + Tsql.Id(Database) + " TO " + DeviceList + " WITH INIT, STATS = " + PercentCompleteNotification;
            if (Checksum) sql += ", CHECKSUM";
            if (ContinueAfterError) sql += ", CONTINUE_AFTER_ERROR";
            if (!string.IsNullOrEmpty(BackupSetDescription)) sql += ", DESCRIPTION = " + Tsql.Str(BackupSetDescription);
            Execute(srv, "Backup", sql);
        }
    }

    public sealed class Restore : BackupRestoreBase
    {
        public RestoreActionType Action { get; set; }
        public bool NoRecovery { get; set; }
        public bool ReplaceDatabase { get; set; }

        /// <summary>Restores the whole database from the devices.</summary>
        public void SqlRestore(Server srv)
        {
            var sql = "RESTORE DATABASE " + Tsql.Id(Database) + " FROM " + DeviceList + " WITH " + (ReplaceDatabase ? "REPLACE, " : "") + "STATS = " + PercentCompleteNotification;
            if (NoRecovery) sql += ", NORECOVERY";
            Execute(srv, "Restore", sql);
        }
    }
}
