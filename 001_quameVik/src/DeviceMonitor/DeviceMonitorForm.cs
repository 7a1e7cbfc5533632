/*
 * A Windows Forms window that tracks USB devices in a dictionary keyed by string, read through
 * UsbDevices and replaced through SetUsbDevices. It overrides WndProc, which receives window
 * messages, and also overrides SetVisibleCore, OnClosed and Dispose. The nested
 * DeviceArrivalContext bundles the owning form, a wparam value and a device interface for
 * HandleArrival.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.Timers;
using System.Security.Permissions;
using NLog;
using AndroidIntf;
using System.Management;

namespace DeviceMonitor
{
    class DeviceMonitorForm : Form
    {
        Dictionary<string, quameVik.Android.UsbDevice> _dev_sno_to_handle= default;

        internal bool IsMonitoring = false;

        public Dictionary<string, quameVik.Android.UsbDevice> UsbDevices() { return default; }

        public void SetUsbDevices(Dictionary<string, quameVik.Android.UsbDevice> devices) { }
        
        public DeviceMonitorForm()
        {
        }
        
        void ScanDevices(object state) { }
        
        void RefreshDevices(object state) { }
        
        /// <summary>
        /// The LinkDemand checks only the immediate caller for unmanaged-code permission.
        /// </summary>
        [SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.UnmanagedCode)]
        protected override void WndProc(ref Message m) { }

        protected override void OnClosed(EventArgs e) { }
        protected override void SetVisibleCore(bool value) { }

        protected override void Dispose(bool disposing) { }
        
        IContainer components;
        void InitializeComponent() { }

        private sealed class DeviceArrivalContext
        {
            public DeviceMonitorForm Owner;
            public int wparam;
            public IDeviceFace dev_face;

            internal void HandleArrival() { }
        }
    }
 
}
