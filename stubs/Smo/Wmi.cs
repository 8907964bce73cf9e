// Stand-in for SQL Server Management Objects (SMO), namespace
// Microsoft.SqlServer.Management.Smo.Wmi. The real ManagedComputer reads SQL Server's services
// through WMI, which this machine does not have (Mono implements no WMI), so listing the
// services fails with NotSupportedException and the callers' error handling takes over.
using System;

namespace Microsoft.SqlServer.Management.Smo.Wmi
{
    public enum ServiceState
    {
        Stopped = 1,
        Running = 4
    }

    public sealed class ManagedComputer
    {
        public ServiceCollection Services
        {
            get { throw new NotSupportedException("WMI is not available: the SQL Server services cannot be managed here."); }
        }
    }

    public sealed class ServiceCollection
    {
        private ServiceCollection() { }

        public Service this[string name] { get { throw new NotSupportedException(); } }

        public bool Contains(string name) { throw new NotSupportedException(); }
    }

    public sealed class Service
    {
        private Service() { }

        public ServiceState ServiceState { get { throw new NotSupportedException(); } }

        public void Start() { throw new NotSupportedException(); }

        public void Refresh() { throw new NotSupportedException(); }
    }
}
