/*
 * Static helpers that read, write and delete Windows registry values, catching exceptions, logging
 * them through Common.LogException and then returning a default or false. GetRegisterData and
 * SetRegisterData work on a subkey of HKCU, or of a supplied key, named after the executable
 * unless a path is given. GetRegisterValue, SetRegisterValue and DeleteRegister open a hive in the
 * 32- or 64-bit view picked from Common.IsOS_Of_64Bit. They append a trace of each step to an
 * optional StringBuilder and close both keys in finally. SetRegisterValueOnWOW6432Node calls
 * SetRegisterValue once per view, so one value lands in both places.
 */
using System;
using Microsoft.Win32;
using System.Text;
using System.Windows.Forms;
using System.IO;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
    public class MyRegistry
    {
        /// <summary>
        /// Returns default(T) when the subkey or the value is missing, or when anything throws. The
        /// subkey is opened read-only, under HKCU unless regEntry is given.
        /// </summary>
        public static T GetRegisterData<T>(string strName, string keyPath = "", RegistryKey regEntry = null)
        {
            T result = default(T);
            RegistryKey localReg = null;

            try
            {
                // An empty keyPath becomes the executable's file name without extension, so a
                // program named Tool.exe reads from the subkey Tool.
                if (string.IsNullOrEmpty(keyPath))
                {
                    keyPath = Path.GetFileNameWithoutExtension(Application.ExecutablePath);
                }

                localReg = (regEntry == null ? Registry.CurrentUser : regEntry).OpenSubKey(keyPath, false);
                if (localReg == null)
                {
                    return result;
                }
                // The cast is a direct unbox or reference cast, so the stored kind must already
                // match T: a DWORD needs T = int and a string value needs T = string. A mismatch,
                // or a missing value with a value-type T, throws here, is logged below and leaves
                // default(T).
                T value = (T)localReg.GetValue(strName);
                if (value == null)
                {
                    return result;
                }
                result = value;
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "GetRegisterData");
            }
            finally
            {
                if (localReg != null)
                    localReg.Close();
            }

            return result;
        }

        public static void SetRegisterData(string strName, string strText, string keyPath = "", RegistryKey regEntry = null)
        {
            try
            {
                if (string.IsNullOrEmpty(keyPath))
                {
                    keyPath = Path.GetFileNameWithoutExtension(Application.ExecutablePath);
                }

                // CreateSubKey opens the subkey for writing and creates it if needed, so a first
                // write succeeds even when nothing exists yet. The text is always stored as a
                // string value.
                RegistryKey localReg = (regEntry == null ? Registry.CurrentUser : regEntry).CreateSubKey(keyPath);
                localReg.SetValue(strName, strText);
                if (localReg != null)
                    localReg.Close();
            }
            catch (Exception e)
            {
                Common.LogException(e.ToString(), "SetRegisterData");
            }
        }

        public static void SetDpiAwareness(DpiAwareness value)
        {
            try
            {
                // The enum member's name is what gets written as the value data.
                string value2 = value.ToString();
                string path = string.Empty;
                // Entries in these compatibility stores use the full executable path as their
                // value name.
                string name = Application.ExecutablePath;

                path = @"HKEY_CURRENT_USER\Software\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Layers";
                // Only an entry that already exists is overwritten; when none is present, nothing
                // is created under that path.
                if (Registry.GetValue(path, name, null) != null)
                {
                    Registry.SetValue(path, name, value2);
                }

                path = @"HKEY_CURRENT_USER\Software\Microsoft\Windows NT\CurrentVersion\AppCompatFlags\Compatibility Assistant\Store";
                if (Registry.GetValue(path, name, null) != null)
                {
                    Registry.SetValue(path, name, value2);
                }
            }
            catch (Exception e)
            {
                Common.LogException(e, "RegistryDpiAwareness");
            }
        }

        /// <summary>
        /// 获取本地注册列表的值
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="path"></param>
        /// <param name="key"></param>
        /// <param name="defaultValue"></param>
        /// <param name="sb"></param>
        /// <param name="hive"></param>
        /// <returns></returns>
        public static T GetRegisterValue<T>(string path, string key, T defaultValue, StringBuilder sb = null, RegistryHive hive = RegistryHive.LocalMachine)
        {
            // Returns defaultValue unchanged for an empty path, a missing key or value, a failed
            // conversion or any exception.
            T result = defaultValue;
            if (!string.IsNullOrEmpty(path))
            {
                sb = sb ?? new StringBuilder();
                RegistryKey root = null;
                RegistryKey rKey = null;

                try
                {
                    sb.AppendLine(string.Format("Path:[{0}], DefaultValue:[{1}], Key:[{2}]", path, result.ToString(), key));
                    // On a 64-bit OS the 64-bit view is opened, so the path is read as given
                    // rather than through the WOW6432Node copy.
                    root = RegistryKey.OpenBaseKey(hive, Common.IsOS_Of_64Bit() ? RegistryView.Registry64 : RegistryView.Registry32);
                    if (root == null)
                    {
                        sb.AppendLine("Failed on root");
                        return result;
                    }

                    rKey = root.OpenSubKey(path);
                    if (rKey == null)
                    {
                        sb.AppendLine(string.Format("Failed on key: [{0}]", path));
                        return result;
                    }

                    var value = rKey.GetValue(key);
                    if (value != null)
                    {
                        sb.Append(value.ToString());
                        // Convert.ChangeType turns the stored object into T, e.g. a DWORD 1 read
                        // with T = bool becomes true. If the conversion throws, result still holds
                        // defaultValue, although the raw value is already in the trace.
                        result = (T)Convert.ChangeType(value, typeof(T));
                    }
                    else
                    {
                        sb.Append("Value does not exist");
                    }
                }
                catch (Exception ex)
                {
                    sb.AppendLine("Exception: " + ex.Message);
                    Common.LogException(ex, "GetRegisterValue");
                }
                finally
                {
                    if (rKey != null)
                        rKey.Close();

                    if (root != null)
                        root.Close();
                }

            }

            return result;
        }

        /// <summary>
        /// 将Bool转换成Int类型，为Bool的Int类型的组成属性。
        /// </summary>
        public static int ToInt(bool blnValue)
        {
            return blnValue ? 1 : 0;
        }

        /// <summary>
        /// 设置本地注册列表的值
        /// </summary>
        /// <param name="path"></param>
        /// <param name="key"></param>
        /// <param name="objValue"></param>
        /// <param name="sb"></param>
        /// <param name="hive"></param>
        /// <param name="forceUse32Bit">默认HKCU下没有WOW6432Node,但是应用程序依旧会访问该KEY, 故强制使用32位格式</param>
        /// <returns></returns>
        public static bool SetRegisterValue(string path, string key, object objValue, StringBuilder sb = null, RegistryHive hive = RegistryHive.LocalMachine, bool forceUse32Bit = false)
        {
            // Returns true only when the value was written. An empty path or key, a null value, a
            // missing key, an unsupported type or an exception all give false.
            bool result = false;
            if (!string.IsNullOrEmpty(path) && !string.IsNullOrEmpty(key) && objValue != null)
            {
                sb = sb ?? new StringBuilder();
                RegistryKey root = null;
                RegistryKey rKey = null;

                try
                {
                    sb.AppendLine(string.Format("Path:[{0}], Key:[{1}], Value:[{2}]", path, key, objValue.ToString()));
                    // forceUse32Bit selects the 32-bit view even on a 64-bit OS, which is how
                    // SetRegisterValueOnWOW6432Node reaches the redirected copy of the path.
                    root = RegistryKey.OpenBaseKey(hive, Common.IsOS_Of_64Bit() && !forceUse32Bit ? RegistryView.Registry64 : RegistryView.Registry32);
                    if (root == null)
                    {
                        sb.AppendLine("Failed on root");
                        return result;
                    }

                    // The key is opened writable but never created, so the path must already
                    // exist.
                    rKey = root.OpenSubKey(path, true);
                    if (rKey == null)
                    {
                        sb.AppendLine(string.Format("Failed on key: [{0}]", path));
                        return result;
                    }

                    // A bool is stored as DWORD 1 or 0 through ToInt, so it reads back the same as
                    // an int flag.
                    if (objValue is byte[]) rKey.SetValue(key, (byte[])objValue, RegistryValueKind.Binary);
                    else if (objValue is string) rKey.SetValue(key, (string)objValue, RegistryValueKind.String);
                    //Bool 暂时不使用而是使用Int
                    else if (objValue is bool) rKey.SetValue(key, ToInt((bool)objValue), RegistryValueKind.DWord);
                    else if (objValue is int) rKey.SetValue(key, (int)objValue, RegistryValueKind.DWord);
                    else if (objValue is uint) rKey.SetValue(key, (uint)objValue, RegistryValueKind.DWord);
                    else if (objValue is long) rKey.SetValue(key, (long)objValue, RegistryValueKind.QWord);
                    else if (objValue is ulong) rKey.SetValue(key, (ulong)objValue, RegistryValueKind.QWord);
                    else if (objValue is string[]) rKey.SetValue(key, (string[])objValue, RegistryValueKind.MultiString);
                    else
                    {
                        sb.AppendLine(string.Format("Unsupported type: [{0}]", objValue.GetType().FullName));
                        return result;
                    }

                    result = true;
                }
                catch (Exception ex)
                {
                    sb.AppendLine("Exception: " + ex.Message);
                    Common.LogException(ex, "SetRegisterValue");
                }
                finally
                {
                    if (rKey != null)
                        rKey.Close();

                    if (root != null)
                        root.Close();
                }
            }

            return result;
        }

        /// <summary>
        /// 设置本地注册列表的值, 同时会写入宿主机的32位/64位注册表
        /// </summary>
        /// <param name="path"></param>
        /// <param name="key"></param>
        /// <param name="objValue"></param>
        /// <param name="hive"></param>
        public static void SetRegisterValueOnWOW6432Node(string path, string key, object objValue, RegistryHive hive = RegistryHive.LocalMachine)
        {
            // On a 64-bit OS the value is written twice, first through the 32-bit view and then
            // through the 64-bit view. On a 32-bit OS only the first write runs. The bool results
            // and traces of both calls are discarded.
            try
            {
                //默认HKCU下没有WOW6432Node,但是应用程序依旧会访问该KEY, 故强制使用32位格式
                SetRegisterValue(path, key, objValue, null, hive, true);
                //是64位系统= 应用程序为32位
                if (Common.IsOS_Of_64Bit())
                {
                    SetRegisterValue(path, key, objValue, null, hive, false);
                }
            }
            catch (Exception e)
            {
                Common.LogException(e, "SetRegisterValueOnWOW6432Node");
            }
        }

        /// <summary>
        /// 删除本地注册列表的值
        /// </summary>
        /// <param name="path"></param>
        /// <param name="key"></param>
        /// <param name="sb"></param>
        /// <param name="hive"></param>
        /// <returns></returns>
        public static bool DeleteRegister(string path, string key, StringBuilder sb = null, RegistryHive hive = RegistryHive.LocalMachine)
        {
            // key names a subkey under path, not a value, and DeleteSubKeyTree removes that subkey
            // together with everything below it.
            bool result = false;
            if (!string.IsNullOrEmpty(path) && !string.IsNullOrEmpty(key))
            {
                sb = sb ?? new StringBuilder();
                RegistryKey root = null;
                RegistryKey rKey = null;

                try
                {
                    sb.AppendLine(string.Format("Path:[{0}]", path));
                    root = RegistryKey.OpenBaseKey(hive, Common.IsOS_Of_64Bit() ? RegistryView.Registry64 : RegistryView.Registry32);
                    if (root == null)
                    {
                        sb.AppendLine("Failed on root");
                        return result;
                    }

                    rKey = root.OpenSubKey(path, true);
                    if (rKey == null)
                    {
                        sb.AppendLine(string.Format("Failed on key: [{0}]", path));
                        return result;
                    }

                    // A subkey that does not exist makes DeleteSubKeyTree throw; the exception is
                    // caught below and false is returned.
                    rKey.DeleteSubKeyTree(key);
                    result = true;
                }
                catch (Exception ex)
                {
                    sb.AppendLine("Exception: " + ex.Message);
                    Common.LogException(ex, "DeleteRegister");
                }
                finally
                {
                    if (rKey != null)
                        rKey.Close();

                    if (root != null)
                        root.Close();
                }
            }

            return result;
        }

    }
}
