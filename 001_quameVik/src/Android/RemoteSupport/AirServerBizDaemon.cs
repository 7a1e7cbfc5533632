using System;
using System.IO;

namespace quameVik.Android.RemoteSupport
{
    /// <summary>What the local service of this PC supports.</summary>
    public static class AirServerBizDaemon
    {
        /// <summary>Set when a WebRTC start has to be tried again; WebRTC stays off meanwhile.</summary>
        public static bool RepeatWebRTCTest;

        /// <summary>WebRTC needs the native library that MyRTC loads.</summary>
        public static bool SupportWebRTC()
        {
            return File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, @"libWebRTC.dll"));
        }

        public static bool SupportNeabour()
        {
            return true;
        }
    }
}
