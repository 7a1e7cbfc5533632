using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Reads and writes "key=value" entries under "[section]" headers of an INI file.
    /// </summary>
    public static class IniClass
    {
        private static readonly object _lock = new object();

        /// <summary>The value, or "" when the file, section or key is absent. lenValue is the longest value read (0: any length).</summary>
        public static string GetIniSectionKey(string section, string key, string iniPath, int lenValue = 0)
        {
            string value = Read(section, key, iniPath);
            if (value == null)
                return string.Empty;
            if (lenValue > 0 && value.Length > lenValue)
                value = value.Substring(0, lenValue);
            return value;
        }

        /// <summary>The value, or defaultValue when the file, section or key is absent.</summary>
        public static string GetIniSectionKey(string section, string key, string iniPath, string defaultValue)
        {
            return Read(section, key, iniPath) ?? defaultValue;
        }

        public static void SetIniSectionKey(string section, string key, string value, string iniPath)
        {
            lock (_lock)
            {
                List<string> lines = File.Exists(iniPath) ? new List<string>(File.ReadAllLines(iniPath, Encoding.UTF8)) : new List<string>();
                int sectionLine = -1;
                int insertAt = lines.Count;
                for (int i = 0; i < lines.Count; i++)
                {
                    string line = lines[i].Trim();
                    if (line.StartsWith("[") && line.EndsWith("]"))
                    {
                        if (sectionLine >= 0)
                        {
                            insertAt = i;
                            break;
                        }
                        if (string.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase))
                            sectionLine = i;
                    }
                    else if (sectionLine >= 0 && IsKey(line, key))
                    {
                        lines[i] = key + "=" + value;
                        File.WriteAllLines(iniPath, lines.ToArray(), Encoding.UTF8);
                        return;
                    }
                }
                if (sectionLine < 0)
                {
                    lines.Add("[" + section + "]");
                    insertAt = lines.Count;
                }
                lines.Insert(insertAt, key + "=" + value);
                string dir = Path.GetDirectoryName(iniPath);
                if (!string.IsNullOrEmpty(dir))
                    Directory.CreateDirectory(dir);
                File.WriteAllLines(iniPath, lines.ToArray(), Encoding.UTF8);
            }
        }

        private static bool IsKey(string line, string key)
        {
            int eq = line.IndexOf('=');
            return eq > 0 && string.Equals(line.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase);
        }

        private static string Read(string section, string key, string iniPath)
        {
            lock (_lock)
            {
                if (string.IsNullOrEmpty(iniPath) || !File.Exists(iniPath))
                    return null;
                bool inSection = false;
                foreach (string raw in File.ReadAllLines(iniPath, Encoding.UTF8))
                {
                    string line = raw.Trim();
                    if (line.StartsWith("[") && line.EndsWith("]"))
                        inSection = string.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase);
                    else if (inSection && IsKey(line, key))
                        return line.Substring(line.IndexOf('=') + 1).Trim();
                }
                return null;
            }
        }
    }
}
