using System;
using Microsoft.Win32;

namespace quameVik.CoreFoundation
{
    /// <summary>A registry key read in the 64-bit view of the registry, whatever the process's bitness.</summary>
    public class RegistryKey64
    {
        public enum RegWow64Options
        {
            None,
        }

        private readonly RegistryKey _key;

        /// <summary>Opens the key; throws when it is absent.</summary>
        public RegistryKey64(RegistryHive hive, string subKey, bool writable, RegWow64Options options)
        {
            using (RegistryKey root = RegistryKey.OpenBaseKey(hive, Environment.Is64BitOperatingSystem ? RegistryView.Registry64 : RegistryView.Default))
            {
                _key = root.OpenSubKey(subKey, writable);
            }
            if (_key == null)
                throw new ArgumentException("Registry key not found: " + subKey);
        }

        public object GetValue(string name)
        {
            return _key.GetValue(name);
        }
    }
}
