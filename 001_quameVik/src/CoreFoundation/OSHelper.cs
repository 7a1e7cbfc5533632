using System;
using Microsoft.Win32;
using System.Diagnostics;
using System.Runtime.InteropServices;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Check OS type
    /// </summary>
    public class OSHelper
    {
        static OSType _type = OSType.Other;
        static bool _overWin7 = false;
        static bool _overWin8 = false;
        static bool _overWin10 = false;
        static int _ReleaseID = 0;
        static string _DisplayVer;

        [DllImport("ntdll.dll")]
        static extern void RtlGetNtVersionNumbers(ref ulong major, ref ulong minor, ref ulong buildNumber);

        /// <summary>The system's version numbers.</summary>
        public static Version OSVersion
        {
            get { return Environment.OSVersion.Version; }
        }

        /// <summary>The system's name: its OSType.</summary>
        public static string OSName
        {
            get { return OSType.ToString(); }
        }

        /// <summary>
        /// OS Type (Example: "XP")
        /// </summary>
        public static OSType OSType
        {
            get { return _type; }
        }

        /// <summary>
        /// If OS is Win7 or higher than return True.
        /// </summary>
        public static bool OverWin7
        {
            get { return _overWin7; }
            private set { _overWin7 = value; }
        }

        /// <summary>
        /// If OS is Win8 or higher than return True.
        /// </summary>
        public static bool OverWin8
        {
            get { return _overWin8; }
            private set { _overWin8 = value; }
        }

        /// <summary>
        /// If OS is Win10 or higher than return True.
        /// </summary>
        public static bool OverWin10
        {
            get { return _overWin10; }
            private set { _overWin10 = value; }
        }

        /// <summary>
        /// If OS is Win10 this property will available.
        /// </summary>
        public static int Win10ReleaseID
        {
            get { return _ReleaseID; }
        }

        /// <summary>
        /// If OS is Win10 this property will available.
        /// </summary>
        public static string Win10DisplayVersion
        {
            get { return _DisplayVer; }
        }

        static OSHelper()
        {
            OperatingSystem osInfo = Environment.OSVersion;

            // The exact 5.2.3790 check must come before the general 5.2 branch below, otherwise
            // Server 2003 would be reported as WinXP64.
            if (osInfo.Version.Major == 5 && osInfo.Version.Minor == 2 && osInfo.Version.Build == 3790)    //Win2003 is (5.2.3790.0).
            {
                _type = OSType.Win2K3;
            }
            else if (osInfo.Version.Major == 6 && osInfo.Version.Minor == 1
                && osInfo.Version.Build >= 7000 && osInfo.Version.Build <= 8099) //Win7 Beta~RTM is (6.1.7000.0 ~ 8099.0).
            {
                _type = OSType.Win7;
                OverWin7 = true;
            }
            else if (osInfo.Version.Major == 6 && osInfo.Version.Minor == 0
                && osInfo.Version.Build >= 5600 && osInfo.Version.Build <= 6000)
            {
                _type = OSType.Vista;
            }
            else if (osInfo.Version.Major == 6 && osInfo.Version.Minor == 0 && osInfo.Version.Build == 6001)
            {
                _type = OSType.Vista;
            }
            else if (osInfo.Version.Major == 6 && osInfo.Version.Minor == 0 && osInfo.Version.Build == 6002)
            {
                _type = OSType.Vista;
            }
            else if (osInfo.Version.Major == 5 && osInfo.Version.Minor == 2)    //XP 64bit
            {
                _type = OSType.WinXP64;
            }
            else if (osInfo.Version.Major == 5 && osInfo.Version.Minor == 1)
            {
                // A 5.1 version whose MajorRevision is neither 3 nor 2 leaves the type as Other.
                if (osInfo.Version.MajorRevision == 3)
                {
                    _type = OSType.XP;
                }
                else if (osInfo.Version.MajorRevision == 2)
                {
                    _type = OSType.XP_SP2;
                }
            }
            else if (osInfo.Version.Major == 5 && osInfo.Version.Minor == 0)
            {
                _type = OSType.Win2K;
            }
            else if (osInfo.Platform == PlatformID.Win32NT)
            {
                // Environment.OSVersion can report 6.2 on later systems depending on the
                // application manifest, so the real numbers are read from ntdll here instead
                // (only Windows has it; elsewhere the type stays Other).
                ulong major = 0, minor = 0, buildNumber = 0;
                RtlGetNtVersionNumbers(ref major, ref minor, ref buildNumber);

                // Both 6.2 and 6.3 are reported as Win8. Each newer version also sets the flags
                // of the older ones.
                if (major == 6 && (minor == 3 || minor == 2))
                {
                    OverWin7 = true;
                    OverWin8 = true;
                    _type = OSType.Win8;
                }
                else if (major >= 10)
                {
                    OverWin7 = true;
                    OverWin8 = true;
                    OverWin10 = true;
                    _type = OSType.Win10;

                    // Runs only on the ntdll path, so the release data is filled in only when the
                    // type is Win10.
                    Win10InitReleaseID();
                }
            }
        }

        private static void Win10InitReleaseID()
        {
            RegistryKey64 reg64;
            try
            {
                reg64 = new RegistryKey64(Microsoft.Win32.RegistryHive.LocalMachine, @"SOFTWARE\Microsoft\Windows NT\CurrentVersion",
                    false, RegistryKey64.RegWow64Options.None);
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.Message);

                // If the key cannot be opened, ReleaseID stays 0 and DisplayVersion stays null.
                return;
            }

            // This tests OverWin10, which comes from the ntdll numbers, so an older version
            // reported by Environment.OSVersion does not matter here.
            if (OverWin10)
            {
                if (_DisplayVer == null)
                {
                    _DisplayVer = (string)reg64.GetValue("DisplayVersion");
                    // A missing DisplayVersion becomes "", so after this method runs on Win10 the
                    // property is never null.
                    if (_DisplayVer == null)
                        _DisplayVer = "";
                }

                if (_ReleaseID == 0)
                {
                    string strReleaseID = (string)reg64.GetValue("ReleaseId");

                    // When the ReleaseId value is absent, 1809 is assumed.
                    if (strReleaseID == null)
                        strReleaseID = "1809";

                    strReleaseID = strReleaseID.Trim();

                    int id;
                    // A non-numeric ReleaseId leaves _ReleaseID at 0.
                    if (Int32.TryParse(strReleaseID, out id))
                        _ReleaseID = id;
                }
            }
        }
    }
}
