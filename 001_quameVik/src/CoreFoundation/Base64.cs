using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Small named settings kept Base64-encoded in a file ("key:value" lines); by default the file
    /// "xytl" in the program's data folder.
    /// </summary>
    public static class Base64
    {
        private static readonly object _lock = new object();

        private static string DefaultFile
        {
            get { return Path.Combine(Folder.DocumentFolderEx, "xytl"); }
        }

        public static string Load(string key, string defaultValue)
        {
            return Load(DefaultFile, key, defaultValue);
        }

        public static void Save(string key, string value)
        {
            Save(DefaultFile, key, value);
        }

        /// <summary>Saves into folder\appName\fileName.</summary>
        public static void Save(string key, string value, string folder, string appName, string fileName)
        {
            Save(Path.Combine(folder, appName, fileName), key, value);
        }

        internal static string Load(string file, string key, string defaultValue)
        {
            lock (_lock)
            {
                Dictionary<string, string> values = Read(file);
                string value;
                return values.TryGetValue(key, out value) ? value : defaultValue;
            }
        }

        internal static void Save(string file, string key, string value)
        {
            lock (_lock)
            {
                Dictionary<string, string> values = Read(file);
                values[key] = value ?? string.Empty;
                Folder.CheckFolder(Path.GetDirectoryName(file));
                List<string> lines = new List<string>();
                foreach (KeyValuePair<string, string> pair in values)
                    lines.Add(Utility.Base64Encode(pair.Key, Encoding.UTF8) + ":" + Utility.Base64Encode(pair.Value, Encoding.UTF8));
                File.WriteAllLines(file, lines.ToArray());
            }
        }

        private static Dictionary<string, string> Read(string file)
        {
            Dictionary<string, string> values = new Dictionary<string, string>();
            if (!File.Exists(file))
                return values;
            foreach (string line in File.ReadAllLines(file))
            {
                int sep = line.IndexOf(':');
                if (sep <= 0)
                    continue;
                try
                {
                    values[Utility.Base64Decode(line.Substring(0, sep), Encoding.UTF8)] = Utility.Base64Decode(line.Substring(sep + 1), Encoding.UTF8);
                }
                catch (FormatException)
                {
                }
            }
            return values;
        }
    }
}
