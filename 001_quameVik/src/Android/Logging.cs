using System;

namespace it
{
    /// <summary>The log of the device links.</summary>
    public static class Logging
    {
        public static void Log(string strMsg)
        {
            quameVik.Android.MyLog.Log(strMsg, "AirDeviceWebSocket", false);
        }

        public static void ExceptionHandle(Exception ex, string strWhere)
        {
            quameVik.Android.MyLog.Log(strWhere + ": " + ex, "AirDeviceWebSocket", false);
        }

        /// <summary>Whether the log switch strKey is turned on ("1") in the settings file.</summary>
        public static bool IsAllowWriteLog(string strKey)
        {
            return quameVik.Android.AirSetting.GetServerSetting(string.Empty, strKey) == "1";
        }
    }
}
