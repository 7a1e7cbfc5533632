using System;
using System.Drawing;

namespace quameVik.Android
{
    /// <summary>The icon of a device, downloaded or changed.</summary>
    public class AirDeviceIconArgs : EventArgs
    {
        public AirDevice Device;
        public Image Icon;
    }
}
