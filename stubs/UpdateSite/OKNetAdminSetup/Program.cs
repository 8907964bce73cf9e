// Stands in for the OK관리툴 installer OKNetAdminSetup.exe that OKAdmin's self-update downloads and
// starts with "/w /v /qb" (OKAdmin's MainForm): it installs nothing and only records that it ran, with
// its arguments, in OKNetAdminSetup.ran beside itself.
using System;
using System.IO;

static class Program
{
    static void Main(string[] args)
    {
        File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OKNetAdminSetup.ran"),
            DateTime.Now.ToString("s") + " " + string.Join(" ", args) + Environment.NewLine);
    }
}
