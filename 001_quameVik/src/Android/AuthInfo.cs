using System;
using System.Collections.Generic;
using Microsoft.VisualBasic.Devices;

namespace quameVik.Android
{
    /// <summary>What a sign-in tells the server about this PC.</summary>
    public static class AuthInfo
    {
        public static Dictionary<object, object> GetComputerInfo(bool blnWithOS, bool blnWithMemory)
        {
            Dictionary<object, object> info = new Dictionary<object, object>
            {
                { "computer_name", AirSetting.DeviceName },
                { "processor_count", Environment.ProcessorCount },
                { "is_64bit", Environment.Is64BitOperatingSystem },
            };
            if (blnWithOS)
                info.Add("os", Environment.OSVersion.ToString());
            if (blnWithMemory)
                info.Add("total_memory", new ComputerInfo().TotalPhysicalMemory);
            return info;
        }
    }
}
