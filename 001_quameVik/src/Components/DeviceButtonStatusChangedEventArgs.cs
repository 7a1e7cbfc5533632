/*
 * Event data that holds a status value: the constructor stores the given DeviceStatus in the
 * settable DeviceStatus property, which is typed as object.
 */
using quameVik.CoreFoundation;
using System;

namespace quameVik.Components
{
    public class DeviceButtonStatusChangedEventArgs : EventArgs
    {
        tbBarDeviceButtonStatus deviceButtonStatus;
        public object DeviceStatus
        {
            get;
            set;
        }

        public DeviceButtonStatusChangedEventArgs(DeviceStatus state)
        {
            this.DeviceStatus = state;
        }
    }
}
