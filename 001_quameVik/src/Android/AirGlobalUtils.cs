using System.Text;

namespace quameVik.Android
{
    /// <summary>Text helpers of the mount-point parser.</summary>
    public static class AirGlobalUtils
    {
        /// <summary>The UTF-8 bytes of the text as lower-case hex.</summary>
        public static string ConvertString2Hex(string strText)
        {
            return quameVik.CoreFoundation.Common.ToHexString(Encoding.UTF8.GetBytes(strText ?? string.Empty)).ToLowerInvariant();
        }
    }
}
