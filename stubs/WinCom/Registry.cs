// Stands in for the Windows registry (Microsoft.Win32.RegistryKey) where there is none that keeps
// the case of key names (Mono's own registry lowers it): keys and string values live in one text
// file in the Windows .reg export format, named by the environment setting ES_REGISTRY. On Windows
// the calls go to the real registry.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Microsoft.Win32;

namespace WinCom
{
    public static class Registry
    {
        public static bool IsWindows
        {
            get { return Environment.OSVersion.Platform == PlatformID.Win32NT; }
        }

        /// <summary>The .reg file that holds the keys here; null when the setting is not made.</summary>
        public static string FilePath
        {
            get { return Environment.GetEnvironmentVariable("ES_REGISTRY"); }
        }

        public static string[] GetSubKeyNames(RegistryHive hive, RegistryView view, string key)
        {
            if (IsWindows)
            {
                using (RegistryKey k = RegistryKey.OpenBaseKey(hive, view).OpenSubKey(key))
                {
                    return k == null ? new string[0] : k.GetSubKeyNames();
                }
            }
            string prefix = HiveName(hive) + "\\" + key.TrimEnd('\\') + "\\";
            List<string> names = new List<string>();
            foreach (string path in Load().Keys)
            {
                if (!path.StartsWith(prefix, StringComparison.OrdinalIgnoreCase))
                    continue;
                string name = path.Substring(prefix.Length).Split('\\')[0];
                if (!names.Contains(name, StringComparer.OrdinalIgnoreCase))
                    names.Add(name);
            }
            return names.ToArray();
        }

        /// <summary>The string value, or null when the key or the value is not there.</summary>
        public static string GetValue(RegistryHive hive, string key, string name)
        {
            if (IsWindows)
            {
                using (RegistryKey k = RegistryKey.OpenBaseKey(hive, RegistryView.Default).OpenSubKey(key))
                {
                    object v = k == null ? null : k.GetValue(name);
                    return v == null ? null : v.ToString();
                }
            }
            Dictionary<string, string> values;
            string v2;
            if (Load().TryGetValue(HiveName(hive) + "\\" + key, out values) && values.TryGetValue(name, out v2))
                return v2;
            return null;
        }

        public static void SetValue(RegistryHive hive, string key, string name, string value)
        {
            if (IsWindows)
            {
                using (RegistryKey k = RegistryKey.OpenBaseKey(hive, RegistryView.Default).CreateSubKey(key))
                {
                    k.SetValue(name, value);
                }
                return;
            }
            if (FilePath == null)
                throw new InvalidOperationException("ES_REGISTRY names no registry file.");
            Dictionary<string, Dictionary<string, string>> keys = Load();
            string path = HiveName(hive) + "\\" + key;
            if (!keys.ContainsKey(path))
                keys[path] = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            keys[path][name] = value;

            StringBuilder sb = new StringBuilder("Windows Registry Editor Version 5.00\r\n");
            foreach (KeyValuePair<string, Dictionary<string, string>> k in keys)
            {
                sb.Append("\r\n[" + k.Key + "]\r\n");
                foreach (KeyValuePair<string, string> v in k.Value)
                    sb.Append((v.Key == "" ? "@" : Quote(v.Key)) + "=" + Quote(v.Value) + "\r\n");
            }
            File.WriteAllText(FilePath, sb.ToString());
        }

        private static string HiveName(RegistryHive hive)
        {
            switch (hive)
            {
                case RegistryHive.ClassesRoot: return "HKEY_CLASSES_ROOT";
                case RegistryHive.CurrentUser: return "HKEY_CURRENT_USER";
                case RegistryHive.LocalMachine: return "HKEY_LOCAL_MACHINE";
                case RegistryHive.Users: return "HKEY_USERS";
                default: return "HKEY_CURRENT_CONFIG";
            }
        }

        private static string Quote(string s)
        {
            return "\"" + s.Replace("\\", "\\\\").Replace("\"", "\\\"") + "\"";
        }

        private static string Unquote(string s)
        {
            s = s.Trim();
            if (s.Length >= 2 && s[0] == '"')
                s = s.Substring(1, s.Length - 2);
            return s.Replace("\\\"", "\"").Replace("\\\\", "\\");
        }

        // key path (hive name first) -> its values; an empty value name is the key's default value
        private static Dictionary<string, Dictionary<string, string>> Load()
        {
            Dictionary<string, Dictionary<string, string>> keys = new Dictionary<string, Dictionary<string, string>>(StringComparer.OrdinalIgnoreCase);
            if (FilePath == null || !File.Exists(FilePath))
                return keys;
            Dictionary<string, string> cur = null;
            foreach (string raw in File.ReadAllLines(FilePath))
            {
                string line = raw.Trim();
                if (line.StartsWith("[") && line.EndsWith("]"))
                {
                    string path = line.Substring(1, line.Length - 2);
                    if (!keys.TryGetValue(path, out cur))
                        keys[path] = cur = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                }
                else if (cur != null && line.Length > 0 && (line[0] == '"' || line[0] == '@'))
                {
                    int eq = line[0] == '@' ? 1 : line.IndexOf("\"=", 1) + 1;
                    if (eq <= 0)
                        continue;
                    cur[line[0] == '@' ? "" : Unquote(line.Substring(0, eq))] = Unquote(line.Substring(eq + 1));
                }
            }
            return keys;
        }
    }
}
