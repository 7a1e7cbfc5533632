using System;
using System.IO;
using System.Windows.Forms;
using Microsoft.Win32;

namespace quameVik.CoreFoundation
{
    /// <summary>Start with the system: values under the user's Run key, and other user registry values.</summary>
    public static class WScript
    {
        private const string RunKey = @"Software\Microsoft\Windows\CurrentVersion\Run";

        /// <summary>Whether the Run key has a value of that name.</summary>
        public static bool IsAutoRun(string name)
        {
            return !string.IsNullOrEmpty(ReadRegistryValue(RunKey, name));
        }

        /// <summary>Adds (the program's quoted path) or removes the value of that name under the key.</summary>
        public static void SetAutoRun(string registryPath, bool enabled, string name)
        {
            try
            {
                using (RegistryKey key = Registry.CurrentUser.CreateSubKey(registryPath))
                {
                    if (enabled)
                        key.SetValue(name, "\"" + Application.ExecutablePath + "\"");
                    else if (key.GetValue(name) != null)
                        key.DeleteValue(name);
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex, "WScript.SetAutoRun");
            }
        }

        /// <summary>When auto-start is on, points the Run values that start this program at appPath (after the program moved).</summary>
        public static void RefreshAutoRun(string appPath, bool enabled)
        {
            if (!enabled)
                return;
            try
            {
                using (RegistryKey key = Registry.CurrentUser.CreateSubKey(RunKey))
                {
                    string exeName = Path.GetFileName(appPath);
                    foreach (string name in key.GetValueNames())
                    {
                        string value = Convert.ToString(key.GetValue(name));
                        if (value.IndexOf(exeName, StringComparison.OrdinalIgnoreCase) >= 0)
                            key.SetValue(name, "\"" + appPath + "\"");
                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex, "WScript.RefreshAutoRun");
            }
        }

        /// <summary>The value under the user's key; "" when absent.</summary>
        public static string ReadRegistryValue(string keyPath, string name)
        {
            try
            {
                using (RegistryKey key = Registry.CurrentUser.OpenSubKey(keyPath))
                {
                    object value = key == null ? null : key.GetValue(name);
                    return value == null ? string.Empty : value.ToString();
                }
            }
            catch (Exception)
            {
                return string.Empty;
            }
        }
    }
}
