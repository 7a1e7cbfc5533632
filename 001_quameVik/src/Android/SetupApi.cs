using System;
using System.Runtime.InteropServices;

namespace quameVik.Android
{
    /// <summary>Structures of the Windows device-installation API (setupapi.dll) that the USB code keeps.</summary>
    public static class SetupApi
    {
        [StructLayout(LayoutKind.Sequential)]
        public struct SP_DEVINFO_DATA
        {
            public uint cbSize;
            public Guid ClassGuid;
            public uint DevInst;
            public IntPtr Reserved;
        }
    }
}
