/*
 * Declares a per-device streaming daemon that keeps session state (an AES key, MQTT JSON text, an
 * ICE state value and two System.Timers timers). It also binds cdecl entry points in the native
 * libstreaming library, each of which takes a server string first. As written, Instance yields
 * null, LinkWebRTC and HasICEConnected yield true, and GetDataLength yields 0.
 */
using System;
using System.Net.Sockets;
using System.ServiceProcess;
using System.Threading;
using System.Timers;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.Management;
using Microsoft.Win32;
using CoreTag;
using NLog;
using System.Drawing.Imaging;
using NAudio.Wave;

using gs;
namespace quameVik.Android
{
    public class AirRTCDaemon
    {
        private string mAESKey;

	    private static string mMqttJson;

	    private static bool HasReport = false;

	    private ManualResetEvent waitHandle;

	    private DaemonStructs mDaemonStructure;

	    /// <summary>
	    /// Because it is static, every instance shares this one timer; a System.Timers.Timer built
	    /// without arguments has a 100 ms interval and starts disabled.
	    /// </summary>
	    private static System.Timers.Timer m_IceTimer = new System.Timers.Timer();

	    private static bool m_bIceConnected = false;

	    /// <summary>
	    /// Public and static, so any caller can read or overwrite the shared ICE state; it starts
	    /// at kIceConnectionNew.
	    /// </summary>
	    public static AirWebRTCClient.IceConnectionState mIceState = AirWebRTCClient.IceConnectionState.kIceConnectionNew;

	    /// <summary>
	    /// Static and shared across all instances, built with the same default 100 ms, disabled
	    /// settings as the ICE timer.
	    /// </summary>
	    private static System.Timers.Timer connectionTimer = new System.Timers.Timer();

	    private __DISPLAYDEVICES__[] RetSomeDevices;

	    private static AirRTCDaemon mInstance = null;

	    private static object mLock = new object();

	    private static AirDevice mDevice = null;
        /// <summary>
        /// Copies count bytes from src to dst through the C runtime; since count is an int, a
        /// single call can move at most int.MaxValue bytes.
        /// </summary>
        [DllImport("msvcrt.dll", CallingConvention = CallingConvention.Cdecl)]
        private static extern void memcpy(IntPtr dst, IntPtr src, int count);
        /// <summary>
        /// String arguments are marshaled with the default ANSI conversion, and the native side
        /// receives the buffer pointer with its length passed separately in strLen.
        /// </summary>
        [DllImport("libstreaming", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
        private static extern void DoDaemon(string user, string pwd, string server, IntPtr str, int strLen);
        /// <summary>
        /// SetLastError on these imports lets callers read Marshal.GetLastWin32Error right after
        /// each native call returns.
        /// </summary>
        [DllImport("libstreaming", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
        private static extern void DoDispose(string server);
        [DllImport("libstreaming", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
        private static extern void DoStats(string server);
        [DllImport("libstreaming", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
        private static extern void CastScreenSource(string server, int audioBitsPerSecond, int screenBitsPerSecond, int frameSize, int frameRate);
        [DllImport("libstreaming", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
        private static extern void GetSelectScreens(string server, int ts);
        [DllImport("libstreaming", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
        private static extern void Playout(string server, int index);
        [DllImport("libstreaming", CallingConvention = CallingConvention.Cdecl, SetLastError = true)]
        private static extern void BroadCast(string server, bool enabled);
        /// <summary>
        /// Static, so handlers attached here stay attached across every instance until they are
        /// removed.
        /// </summary>
        public static event EventHandler OnIceFailed;
        public static AirRTCDaemon Instance
        {
            // Always returns null; it does not read mInstance.
            get { return null; }
        }
        private AirRTCDaemon()
        {
        }
        public AirRTCDaemon(AirDevice dev)
        {
        }

        private void DoLoop(bool a)
        {
        }
        public bool LinkWebRTC(AirDevice dev, string aesKey, string mqttJson)
        {
            // Returns true whatever device, key or JSON is passed.
            return true;
        }
        public void StopWebRTC()
        {
        }
        private void StartDaemon()
        {
        }
        private void ReceiveIceString(string type, string str)
        {
        }
        private static void StartIceTimer()
        {
        }
        private static void OnIceTimerElapsed(object sender, ElapsedEventArgs e)
        {
        }
        private void audio_OnData(string strTarget, string item, IntPtr cobj)
        {
        }
        public void DoCastScreenSource(int index)
        {
        }
        public void DoBroadCast(bool enabled)
        {
        }
        private static int GetDataLength(byte[] aTempByte)
        {
            // Returns 0 for any array, including null.
            return 0;
        }
        private static void OnLocalAudioData(string local, IntPtr pb, int len)
        {
        }
        private static void WebRtc_OnData(string strTarget, int channel, string item)
        {
        }
        private static void WebRtc_OnAudioData(string strTarget, IntPtr pb, int len)
        {
        }
        private static void WebRtc_OnVideoData(string strTarget, int type, string item, int index)
        {
        }
        private static void DoReSize(string strTarget, int type, IntPtr cobj, int Width, int Height)
        {
        }
        /// <summary>
        /// The private setter discards whatever is assigned, so every read of this property yields
        /// true.
        /// </summary>
        public static bool HasICEConnected
        {
            get { return true; }
            private set { }
        }
        public static void WebRtc_OnTotalCandidateConnectedStatedChanged(string strTarget, int state)
        {
        }
        private static void OnConnectionTimerElapsed(object sender, ElapsedEventArgs e)
        {
        }
        public static void DisconnectFromConnected()
        {
        }
        private static void ResetConnection()
        {
        }
        private void OnLocalItem(string local, int itemType, IntPtr cobj)
        {
        }
    }
}
