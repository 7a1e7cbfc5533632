/*
 * Nests a plain result type inside the partial AirSocket class, carrying a CameraResultEnum code
 * alongside camera count, orientation, camera id and a support flag.
 */
using System.Net.Sockets;
using System.Management;
using System.Windows.Forms;
using System.Security.Cryptography;
using javax.jmdns;
using quameVik.Android.Properties;
using Microsoft.Win32;

namespace quameVik.Android
{
    public partial class AirSocket
    {
        /// <summary>
        /// ÊâßË°åÊëÑÂÉèÂ§¥ÁªìÊûú
        /// </summary>
        public class ExecuteCameraResult
        {
            /// <summary>
            /// These are public fields with no constructor, so a new instance has Code at the
            /// enum's zero value, both ints at 0 and IsSupport false until assigned.
            /// </summary>
            public CameraResultEnum Code;
            public int CameraCount;
            public int Orientation;
            public int CameraId;
            public bool IsSupport;
        }
    }
}
