using System;
using System.Drawing;

namespace quameVik.Android
{
    /// <summary>An image downloaded for a key (a notification icon, an avatar, a thumbnail).</summary>
    public class AirImageArgs : EventArgs
    {
        public string Key;
        public Image Image;
    }

    /// <summary>The icon of a device, downloaded or changed.</summary>
    public class AirDeviceIconArgs : EventArgs
    {
        public AirDevice Device;
        public Image Icon;
    }

    /// <summary>Asks the listeners whether the user may sign out now; any of them can refuse.</summary>
    public class AirLogoutEventsArgs : EventArgs
    {
        public bool CanLogout = true;
        public string Reason;
    }

    /// <summary>The state of the push connection to the server.</summary>
    public enum AirPushConnectState
    {
        None,
        Connecting,
        Connected,
        Disconnected,
    }

    /// <summary>The outcome of a camera request on the phone.</summary>
    public enum CameraResultEnum
    {
        Success,
        NoCamera,
        NoPermission,
        Busy,
        Fail,
    }

    /// <summary>The reply of an object-storage upload call.</summary>
    public class CallRet : EventArgs
    {
        public int StatusCode;
        public string Response;
        public Exception Exception;

        public bool OK
        {
            get { return StatusCode == 200; }
        }
    }

    /// <summary>The reply for one uploaded block of a resumable upload.</summary>
    public class BlkputRet
    {
        public string ctx;
        public string checksum;
        public uint crc32;
        public long offset;
        public string host;
    }

    /// <summary>Block and chunk sizes and retries of a resumable upload.</summary>
    public class Settings
    {
        public int ChunkSize;
        public int TryTimes;
    }

    /// <summary>The state kept between the blocks of one resumable upload.</summary>
    public class ResumablePutExtra
    {
        public string MimeType;
        public BlkputRet[] Progresses;
    }
}
