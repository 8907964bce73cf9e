// Stand-in for regedit.exe (Windows): "regedit /e FILE KEY" writes KEY and its subkeys to FILE in
// the .reg format (version 5.00, UTF-16), "regedit [/s] FILE" reads such a file back into the
// registry. It works on Mono's registry (Microsoft.Win32.Registry), where VB's SaveSetting keeps
// HKEY_CURRENT_USER\Software\VB and VBA Program Settings. String and DWORD values only.
using System;
using System.IO;
using System.Linq;
using System.Text;
using Microsoft.Win32;

static class Program
{
    static int Main(string[] args)
    {
        try
        {
            if (args.Length >= 3 && args[0].Equals("/e", StringComparison.OrdinalIgnoreCase))
                return Export(LocalPath(args[1]), args[2]);
            // The file comes last, after the switches (/s, /i/s).
            if (args.Length == 0) { Console.Error.WriteLine("usage: regedit /e FILE KEY | regedit [/s] FILE"); return 1; }
            Import(LocalPath(args[args.Length - 1]));
            return 0;
        }
        catch (Exception ex)
        {
            Console.Error.WriteLine(ex.Message);
            return 1;
        }
    }

    // The caller's path in Windows form ("\" separators) on this system.
    static string LocalPath(string path) { return path.Replace('\\', Path.DirectorySeparatorChar); }

    static RegistryKey Root(string name, out string subKey)
    {
        int slash = name.IndexOf('\\');
        subKey = slash < 0 ? "" : name.Substring(slash + 1);
        switch ((slash < 0 ? name : name.Substring(0, slash)).ToUpperInvariant())
        {
            case "HKEY_CURRENT_USER": case "HKCU": return Registry.CurrentUser;
            case "HKEY_LOCAL_MACHINE": case "HKLM": return Registry.LocalMachine;
            default: throw new ArgumentException("Unknown root key: " + name);
        }
    }

    static int Export(string file, string keyName)
    {
        string subKey;
        using (var key = Root(keyName, out subKey).OpenSubKey(subKey))
        {
            if (key == null) { Console.Error.WriteLine("Unable to find the key " + keyName); return 1; }
            var text = new StringBuilder("Windows Registry Editor Version 5.00\r\n\r\n");
            Write(text, keyName.TrimEnd('\\'), key);
            File.WriteAllText(file, text.ToString(), Encoding.Unicode);
        }
        return 0;
    }

    static void Write(StringBuilder text, string name, RegistryKey key)
    {
        text.Append('[').Append(name).Append("]\r\n");
        foreach (var valueName in key.GetValueNames())
        {
            var value = key.GetValue(valueName);
            text.Append(valueName.Length == 0 ? "@" : Quote(valueName)).Append('=');
            text.Append(value is int ? "dword:" + ((int)value).ToString("x8") : Quote(Convert.ToString(value))).Append("\r\n");
        }
        text.Append("\r\n");
        foreach (var child in key.GetSubKeyNames())
            using (var sub = key.OpenSubKey(child)) Write(text, name + "\\" + child, sub);
    }

    static string Quote(string s) { return "\"" + s.Replace("\\", "\\\\").Replace("\"", "\\\"") + "\""; }

    static void Import(string file)
    {
        RegistryKey key = null;
        foreach (var line in File.ReadAllLines(file).Select(l => l.Trim()))
        {
            if (line.StartsWith("[") && line.EndsWith("]"))
            {
                if (key != null) key.Close();
                string subKey;
                key = Root(line.Substring(1, line.Length - 2), out subKey).CreateSubKey(subKey);
            }
            else if (key != null && (line.StartsWith("\"") || line.StartsWith("@=")))
            {
                // "name"=... or @=... (the default value); a name may hold escaped quotes.
                int end = 0;
                if (line[0] == '"') for (end = 1; line[end] != '"'; end += line[end] == '\\' ? 2 : 1) { }
                string valueName = line[0] == '@' ? "" : Unquote(line.Substring(1, end - 1));
                string data = line.Substring(line.IndexOf('=', end) + 1);
                if (data.StartsWith("dword:")) key.SetValue(valueName, Convert.ToInt32(data.Substring(6), 16), RegistryValueKind.DWord);
                else if (data == "-") key.DeleteValue(valueName, false);
                else key.SetValue(valueName, Unquote(data.Substring(1, data.Length - 2)));
            }
        }
        if (key != null) key.Close();
    }

    static string Unquote(string s) { return s.Replace("\\\"", "\"").Replace("\\\\", "\\"); }
}
