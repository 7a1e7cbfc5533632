/*
 * Exposes one static shared AndroidDataGather through Instance, holding a map from string keys to
 * DataGatherStatus values beside methods taking a device id or a UsbDevice with its status.
 */
using System.Collections.Generic;
using System.Windows.Forms;

using quameVik.CommonLibrary;
using quameVik.Android.ADB.Command;

namespace quameVik.Android
{
    /// <summary>
    /// Android data gathering management
    /// </summary>
    public sealed class AndroidDataGather
    {
        /// <summary>
        /// Not static, so each object has its own map, created at construction and never null.
        /// </summary>
        Dictionary<string, DataGatherStatus> dataGatherStatusDict = new Dictionary<string, DataGatherStatus>();

        // Android data gather instance
        static readonly AndroidDataGather instance = new AndroidDataGather();
        /// <summary>
        /// Returns the same object on every call, built once by the static readonly field.
        /// </summary>
        public static AndroidDataGather Instance
        {
            get { return instance; }
        }

        public void ClearDeviceDicts(string deviceId)
        {

        }

        public void UploadUsbDeviceDatas(UsbDevice dev, DataGatherStatus dataStatus)
        {

        }

        void GatherDeviceInfoWorker(object state)
        {

        }

        void GatherUsbDeviceInfo(UsbDevice device, DataGatherStatus status) { }
    }
}
