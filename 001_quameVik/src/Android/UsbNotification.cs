/*
 * Keeps a single UsbNotification, reached through Instance and created once by static readonly
 * initialization, which stores the native window handle passed to SetNativeHandle.
 */
using System;
using System.Windows.Forms;

namespace quameVik.Android
{
    /// <summary>
    /// USB设备管理
    /// </summary>
    public class UsbNotification
    {
        public enum USB_DEVICE_CONNECTED_MODE
        {
            Disconnected,
            Connected,
            Unknown=-1
        }

         
        static readonly UsbNotification _UsbNotification=new UsbNotification();
        nint mHwnd;
        public static UsbNotification Instance
        {
            get
            {
                return _UsbNotification;
            }
        }

        internal void SetNativeHandle(nint a)
        {
            mHwnd = a;
        }
         
        internal void ResetState()
        {

        } 
    }
}
