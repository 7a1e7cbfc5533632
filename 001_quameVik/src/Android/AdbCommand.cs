/*
 * Names command kinds for the Android Debug Bridge; no member sets a value, so Version is 0 and
 * each later member counts up by one, ending with Logcat at 35.
 */
using System;

namespace quameVik.Android
{
    public enum AdbCommand
    {
        Version,
        KillServer,
        StartServer,
        Devices,
        TrackDevices,
        Emulator,
        Transport,
        TransportUsb,
        TransportLocal,
        TransportAny,
        HostSerial,
        HostUsb,
        HostLocal,
        HostRequest,
        HostGetProduct,
        HostGetSerial,
        HostGetState,
        HostForward,

        /// <summary>
        /// Inserting or reordering a member shifts the number of every member after it.
        /// </summary>
        Shell,

        ShellCommand,

        Remount,

        DevPath,

        Log,

        FrameBuffer,

        Sync,

        Push,

        Pull,

        PPP,

        ShellLS,

        ShellPackageManager,

        Root,

        Forward,

        Uninstall,

        Install,

        Jdwp,

        Logcat
    }
}
