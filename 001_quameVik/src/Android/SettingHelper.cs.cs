using System.Runtime.CompilerServices;

namespace quameVik.Android
{
    /// <summary>
    /// Static helpers for reading and writing typed values in an INI file, addressed by file name,
    /// section and key.
    /// </summary>
    public class SettingHelper// 读写INI文件
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void SetBool(string strIniFileName, string strSection, string strKey, bool blnValue)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void SetInt(string strIniFileName, string strSection, string strKey, int inValue)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void SetString(string strIniFileName, string strSection, string strKey, string strValue)
        {
        }

        /// <summary>
        /// As shown, every getter returns the type default (false, 0 or null) whatever the file
        /// holds, and the setters write nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool GetBool(string strIniFileName, string strSection, string strKey)
        {
            return default(bool);
        }

        /// <summary>
        /// The overload taking a default has the same shown body, so the passed default is not what
        /// comes back.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool GetBool(string strIniFileName, string strSection, string strKey, bool blnDefault)
        {
            return default(bool);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static int GetInt(string strIniFileName, string strSection, string strKey)
        {
            return default(int);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static int GetInt(string strIniFileName, string strSection, string strKey, int inDefault)
        {
            return default(int);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetString(string strIniFileName, string strSection, string strKey)
        {
            return default(string);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetString(string strIniFileName, string strSection, string strKey, string strDefault)
        {
            return default(string);
        }
    }
}
