/*
 * Builds one snapshot of machine, operating system, application and locale details and hands it
 * out through Current. The static constructor does all the collecting once, before the first use
 * of any static member. Some helpers return a value that the constructor stores in a field, and
 * others fill the passed skMachineInfo in place. The snapshot is published only after every step
 * succeeds. If any step throws, the exception is logged and Current stays null.
 */
using quameVik.CoreFoundation;
using Microsoft.VisualBasic;
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Management;
using System.Runtime.CompilerServices;

namespace quameVik.CoreModule
{
    public class MySystem
    {
        /// <summary>
        /// Assigned only as the last step of the static constructor, so it is either the complete
        /// snapshot or null after a failure.
        /// </summary>
        private static skMachineInfo mCurrent;

        /// <summary>
        /// Collects the machine's information now (through the static constructor), not on first use.
        /// </summary>
        public static void Init()
        {
        }

        /// <summary>
        /// Returns the same snapshot on every call and never collects again, so later machine
        /// changes are not reflected.
        /// </summary>
        public static skMachineInfo Current
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return mCurrent;
            }
        }

        /// <summary>
        /// The runtime runs this once, before the first access to Init, Current or any other static
        /// member of the class.
        /// </summary>
        static MySystem()
        {
            try
            {
                // Filled in a local variable so that a throw part way through never exposes a
                // half-filled object through mCurrent.
                skMachineInfo skMachineInfo = new skMachineInfo();
                // These three helpers write into the passed object instead of returning a value.
                MySystem.GetOperatingSystemInfo(skMachineInfo);
                MySystem.GetComputerSystemProduct(skMachineInfo);
                MySystem.GetDiskDrive(skMachineInfo);
                skMachineInfo.CPUID = MySystem.GetCPUID();
                skMachineInfo.SoundDeviceID = MySystem.GetSoundDeviceID();
                skMachineInfo.MachineGuid = MySystem.GetMachineGuid();
                skMachineInfo.Os = MySystem.GetOsDescription();
                skMachineInfo.DefaultUserAgent = MySystem.GetDefaultUserAgent();
                skMachineInfo.InnerIp = Common.GetIPAddress();
                skMachineInfo.ComputerName = Environment.MachineName;
                skMachineInfo.UserName = MySystem.GetUserName();
                skMachineInfo.OSName = MySystem.GetOSName();
                skMachineInfo.OSVersion = MySystem.GetOSVersion();
                // The integer is stored as its decimal text, so for example 0 becomes "0".
                int oSInnerVersion = MySystem.GetOSInnerVersion();
                skMachineInfo.OSInnerVersion = oSInnerVersion.ToString();
                // OSBit describes the operating system and AppBit describes this process, so a
                // 32-bit process on 64-bit Windows gets OSBit "BIT_64" and AppBit "BIT_32".
                skMachineInfo.OSBit = Common.IsOS_Of_64Bit() ? "BIT_64" : "BIT_32";
                skMachineInfo.Version = Common.GetSoftVersion();
                // Must run after Version is set, because the version number is derived from it.
                skMachineInfo.VersionNumber = Common.GetVersionNumberFour(skMachineInfo.Version);
                skMachineInfo.AppBit = Common.IsX64 ? "BIT_64" : "BIT_32";
                skMachineInfo.Channel = MySystem.GetChannel();
                // Only whole hours are kept. UTC+05:30 stores 5, and UTC-03:30 stores -3 because
                // TimeSpan.Hours keeps the sign and drops the minutes.
                TimeSpan utcOffset = TimeZone.CurrentTimeZone.GetUtcOffset(DateTime.Now);
                skMachineInfo.TimeZone = utcOffset.Hours;
                // The culture text goes through GetCountry instead of being stored directly.
                skMachineInfo.Country = MySystem.GetCountry(MySystem.GetCurrentCulture());
                // Reads the Language setting, with "DEFAULT_LANGUAGE" as the second argument, and
                // maps the result through GetLanguage.
                skMachineInfo.Language = MySystem.GetLanguage(SettingMgr.GetValue<string>(SettingKey.Language, "DEFAULT_LANGUAGE"));
                MySystem.mCurrent = skMachineInfo;
            }
            catch (Exception ex)
            {
                // Logged under the tag "MySystem.Init" and not rethrown, so type initialization
                // still succeeds and Current returns null.
                Common.LogException(ex.ToString(), "MySystem.Init");
            }
        }

        /// <summary>
        /// Returns true on every call.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool IsSupportBluetooth()
        {
            return true;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string GetOsDescription()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetOs()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetDefaultUserAgent()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetMachineGuid()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetCPUID()
        {
            return null;
        }

        /// <summary>
        /// Runs first in the static constructor and writes into info instead of returning a value.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void GetOperatingSystemInfo(skMachineInfo info)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void GetComputerSystemProduct(skMachineInfo info)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetSoundDeviceID()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void GetDiskDrive(skMachineInfo info)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void AutoStartApp(bool blnAuto)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetDiskSN(string strRootPathName)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string CheckSN(string hexString)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetWindowsOS()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static List<Process> GetHelperProcess()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetMainModuleFilePath(int processId)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string GetUserName()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string GetOSName()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string GetOSVersion()
        {
            return null;
        }

        /// <summary>
        /// The constructor converts this integer to text for OSInnerVersion.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static int GetOSInnerVersion()
        {
            return 0;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string GetChannel()
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string GetCurrentCulture()
        {
            return null;
        }

        /// <summary>
        /// The constructor passes it the result of GetCurrentCulture.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string GetCountry(string culture)
        {
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string GetLanguage(string language)
        {
            // The constructor passes it the text read from the Language setting.
            return null;
        }
    }
}
