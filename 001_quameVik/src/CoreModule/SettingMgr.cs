/*
 * Typed access to INI settings through IniClass: entries are read as strings and converted to T,
 * with defaultValue as the fallback, and values are written back as text. The shorter GetValue and
 * SetValue overloads fill in the KeySession.Setting section and the config INI from
 * Folder.ConfigIniFile, then chain down to the full string-based overloads. A second file,
 * Program.ini in the application folder, holds one section per device, reached through
 * GetValueFromProgram and SetValueToProgram. Size values round-trip as "width,height".
 */
using System;
using System.Collections.Generic;
using quameVik.CoreFoundation;
using System.Windows.Forms;
using System.IO;
using System.Drawing;
using System.Data;

namespace quameVik.CoreModule
{
    public class SettingMgr
    {
        /// <summary>
        /// The default INI path, used whenever a caller passes an empty or omitted path.
        /// </summary>
        private static string pIniPath = Folder.ConfigIniFile;

        public static string ProgramIniFile
        {
            get {
                return ProgramIni;
            }
        }

        private static string ProgramIni = string.Empty;

        static SettingMgr()
        {
            // The field initializer leaves this empty, and this line sets it before any static
            // member is first used.
            ProgramIni = Path.Combine(Folder.AppFolder, "Program.ini");
        }

        public static T GetValue<T>(object key, T defaultValue)
        {
            return SettingMgr.GetValue(KeySession.Setting, key, defaultValue);
        }

        public static T GetValue<T>(object session, object key, T defaultValue)
        {
            return SettingMgr.GetValue(session, key, defaultValue, pIniPath);
        }

        public static T GetValue<T>(object session, object key, T defaultValue, string iniPath)
        {
            string strSession = session.ToString();
            string strKey = key.ToString();

            return GetValue(strSession, strKey, defaultValue, iniPath, 0);
        }

        /// <summary>
        /// The result stays defaultValue whenever the branch below leaves value null, e.g. a
        /// DateTime entry that does not parse or a Size entry without exactly two parts.
        /// </summary>
        public static T GetValue<T>(string strSession, string strKey, T defaultValue, string iniPath, int lenValue, bool toLower = false)
        {
            T result = defaultValue;

            object value = null;
            if (string.IsNullOrEmpty(iniPath))
            {
                iniPath = pIniPath;
            }

            string str = IniClass.GetIniSectionKey(strSession, strKey, iniPath, lenValue);
            if (toLower)
            {
                str = str.ToLower();
            }

            Type type = typeof(T);

            if (type == typeof(string))
            {
                if (!string.IsNullOrEmpty(str))
                    value = str;
                else
                    value = Convert.ChangeType(defaultValue, type);
            }
            else if (type == typeof(bool))
            {
                // Only a case-insensitive match with "True" gives true. A non-empty "1" or "yes"
                // reads as false, not as the default.
                if (!string.IsNullOrEmpty(str))
                    value = (string.Compare(str, true.ToString(), StringComparison.OrdinalIgnoreCase) == 0);
                else
                    value = Convert.ChangeType(defaultValue, type);
            }
            else if (type == typeof(DateTime))
            {
                // This branch has no fallback: an empty or unparsable string leaves value null, so
                // defaultValue is returned.
                DateTime d;
                if (DateTime.TryParse(str, out d))
                {
                    value = d;
                }
            }
            else if (type == typeof(float) || type == typeof(double) || type == typeof(decimal))
            {
                if (!string.IsNullOrEmpty(str))
                    value = Common.GetDigit(str);
                else
                    value = Convert.ChangeType(defaultValue, type);
            }
            else if (type == typeof(Size))
            {
                // Parses the "width,height" form that SetValue writes, e.g. "800,600" splits into
                // the two parts; any other part count keeps the default.
                string[] value2 = str.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
                if (value2.Length == 2)
                {
                    value = new Size(Common.GetInteger(value2[0]), Common.GetInteger(value2[1]));
                }
            }
            else
            {
                // Every other T, such as int, long or byte, is parsed as a long and then narrowed
                // to T by the ChangeType below.
                if (!string.IsNullOrEmpty(str))
                    value = Common.GetLong(str);
                else
                    value = Convert.ChangeType(defaultValue, type);
            }

            // Every branch ends here, so the boxed value is converted to exactly T before it is
            // returned.
            if (value != null)
                result = (T)Convert.ChangeType(value, type);

            return result;
        }

        /// <summary>
        /// Reads one entry holding a list separated by commas or semicolons, e.g. "1,2;3" with T =
        /// int gives three items. Empty pieces are dropped, so an empty entry gives an empty list.
        /// </summary>
        public static List<T> GetValueList<T>(string strSession, string strKey, string iniPath = "", int lenValue = 2048, bool toLower = false)
        {
            List<T> value = new List<T>();

            if (string.IsNullOrEmpty(iniPath))
            {
                iniPath = pIniPath;
            }

            string str = IniClass.GetIniSectionKey(strSession, strKey, iniPath, lenValue);
            if (toLower)
            {
                str = str.ToLower();
            }

            Type type = typeof(T);
            string[] split = str.Split(new char[] { ',', ';' }, StringSplitOptions.RemoveEmptyEntries);

            for (int index = 0; index < split.Length; ++index)
            {
                string item = split[index];
                object obj = null;

                // DateTime.Parse has no fallback, so an unparsable date throws to the caller.
                // Types not listed keep the raw string and rely on ChangeType.
                if (type == typeof(int)) obj = Common.GetInteger(item);
                else if (type == typeof(long)) obj = Common.GetLong(item);
                else if (type == typeof(double)) obj = Common.GetDigit(item);
                else if (type == typeof(float)) obj = (float)Common.GetDigit(item);
                else if (type == typeof(DateTime)) obj = DateTime.Parse(item);
                else if (type == typeof(byte)) obj = (byte)Common.GetLong(item);
                else if (type == typeof(uint)) obj = (uint)Common.GetLong(item);
                else if (type == typeof(ulong)) obj = (ulong)Common.GetLong(item);
                else if (type == typeof(short)) obj = (short)Common.GetLong(item);
                else if (type == typeof(ushort)) obj = (ushort)Common.GetLong(item);
                else obj = item;

                value.Add((T)Convert.ChangeType(obj, type));
            }

            return value;
        }

        public static void SetValue(object key, object value)
        {
            SettingMgr.SetValue(KeySession.Setting, key, value);
        }

        public static void SetValue(object session, object key, object value)
        {
            SettingMgr.SetValue(session.ToString(), key.ToString(), value, pIniPath);
        }

        /// <summary>
        /// A null value writes an empty string, which GetValue treats as a missing entry and
        /// answers with its defaultValue.
        /// </summary>
        public static void SetValue(string strSession, string strKey, object value, string iniPath)
        {
            string strValue = string.Empty;
            if (value != null)
            {
                if (value is Size)
                {
                    Size size = (Size)value;
                    strValue = string.Format("{0},{1}", size.Width, size.Height);
                }
                else
                {
                    strValue = value.ToString();
                }
            }

            IniClass.SetIniSectionKey(strSession, strKey, strValue, iniPath);
        }

        /// <summary>
        /// deviceMac is the section name in Program.ini, so each device keeps its own set of flags,
        /// read here as bool.
        /// </summary>
        public static bool GetValueFromProgram(string deviceMac, string key, bool defaultValue = false)
        {
            return SettingMgr.GetValue(deviceMac, key.ToString(), defaultValue, SettingMgr.ProgramIniFile);
        }

        public static void SetValueToProgram(string deviceMac, string key, object value)
        {
            SettingMgr.SetValue(deviceMac, key.ToString(), value, SettingMgr.ProgramIniFile);
        }

    }
}
