using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Web.Script.Serialization;

namespace quameVik.Android
{
    /// <summary>
    /// The link of AirSocket to one device: a TCP connection to the device's address and service
    /// port that carries text, bytes and JSON commands, and the device calls the mirror and the
    /// remote support code make through it.
    /// </summary>
    public partial class AirSocket
    {
        private string mHost;
        private int mPort;
        private TcpClient mClient;
        private NetworkStream mStream;

        /// <summary>Identifies the device this link was made for.</summary>
        public string uuid { get; set; }

        /// <summary>When set, incoming data is dropped instead of being raised as OnReceived.</summary>
        public bool IgnoreRecvFile { get; set; }

        public event EventHandler<SocketEventArgs> OnReceived;

        /// <summary>The link's identity: the device id, or the address when the device is not known.</summary>
        public AirClientInfo ClientInfo { get; private set; } = new AirClientInfo();

        /// <summary>The phone app at the other end; null until the link is made for a device.</summary>
        public AirPhoneInfo phone { get; set; }

        #region Events the program subscribes to
        public event Action<AirNotify> onNotify
        {
            add { onNotifyHandler += value; }
            remove { onNotifyHandler -= value; }
        }
        private Action<AirNotify> onNotifyHandler;
        public event EventHandler<AirEventArgs> onRemoveNotify;

        private void RaiseRemoveNotify(AirEventArgs e)
        {
            EventHandler<AirEventArgs> handler = onRemoveNotify;
            if (handler != null)
                handler(this, e);
        }
        public event EventHandler<AirImageArgs> onImage;
        public event EventHandler PushFramePreviewEvent;
        public event EventHandler onDisconnected;
        #endregion

        /// <summary>A link to the device at its address and service port (its Port where no service is announced).</summary>
        public AirSocket(AirDevice dev) : this(string.IsNullOrEmpty(dev.service) ? dev.Port.ToString() : dev.service, dev.ip)
        {
            mCurrentDevice = dev;
            mDeviceID = dev.DeviceID;
            uuid = dev.uuid;
            ClientInfo.Identification = dev.DeviceID;
            phone = new AirPhoneInfo { VersionCode = dev.Version };
        }

        /// <summary>A link to the service port strService at strIp.</summary>
        public AirSocket(string strService, string strIp) : this()
        {
            mHost = strIp;
            int.TryParse(strService, out mPort);
            ClientInfo.Identification = strIp + ":" + strService;
        }

        /// <summary>
        /// A link to the known device strDeviceID; port 0 takes the device's own service port.
        /// </summary>
        public AirSocket(string strDeviceID, int intPort) : this()
        {
            mDeviceID = strDeviceID;
            ClientInfo.Identification = strDeviceID;
            AirDevice dev = Devices.FirstOrDefault(d => d.DeviceID == strDeviceID);
            if (dev != null)
            {
                mCurrentDevice = dev;
                mHost = dev.ip;
                if (!int.TryParse(dev.service, out mPort))
                    mPort = dev.Port;
            }
            if (intPort != 0)
                mPort = intPort;
        }

        /// <summary>Every device of the signed-in user.</summary>
        public static List<AirDevice> Devices
        {
            get
            {
                AirSocket socket = Instance;
                return socket != null && socket.AllDevices != null ? socket.AllDevices.Values.ToList() : new List<AirDevice>();
            }
        }

        /// <summary>The key of the data sent to the push side.</summary>
        public static byte[] PKey
        {
            get { return AES.PKey; }
        }

        public bool IsConnected()
        {
            return mClient != null && mClient.Connected;
        }

        public bool Connect()
        {
            Close();
            try
            {
                mClient = new TcpClient();
                mClient.Connect(mHost, mPort);
                mStream = mClient.GetStream();
                Thread thread = new Thread(ReceiveLoop);
                thread.IsBackground = true;
                thread.Start(mClient);
                return true;
            }
            catch (Exception)
            {
                Close();
                return false;
            }
        }

        private void ReceiveLoop(object state)
        {
            TcpClient client = (TcpClient)state;
            byte[] buffer = new byte[64 * 1024];
            try
            {
                int count;
                while ((count = client.GetStream().Read(buffer, 0, buffer.Length)) > 0)
                {
                    if (!IgnoreRecvFile && OnReceived != null)
                        OnReceived(this, new SocketEventArgs { Data = Encoding.UTF8.GetString(buffer, 0, count), Socket = client.Client });
                }
            }
            catch (Exception) { }
            if (client == mClient)
            {
                Close();
                if (onDisconnected != null)
                    onDisconnected(this, EventArgs.Empty);
            }
        }

        public void Close()
        {
            TcpClient client = mClient;
            mClient = null;
            mStream = null;
            if (client != null)
                client.Close();
        }

        /// <summary>Reads what the device sent into buffer, like Socket.Receive; 0 when the link closed.</summary>
        public int Recv(byte[] buffer, int offset, int size, int flags)
        {
            return mStream.Read(buffer, offset, size);
        }

        public void SendBytes(byte[] arrBytes)
        {
            lock (this)
            {
                mStream.Write(arrBytes, 0, arrBytes.Length);
                mStream.Flush();
            }
        }

        public void SendString(string strText)
        {
            SendBytes(Encoding.UTF8.GetBytes(strText));
        }

        public void WriteText(string strText)
        {
            SendString(strText);
        }

        /// <summary>Sends a command object as one line of JSON.</summary>
        public void Write(object objCommand)
        {
            if (!IsConnected())
                Connect();
            SendString(new JavaScriptSerializer().Serialize(objCommand) + "\n");
        }

        #region Device calls of the push and mirror code
        public bool SendPushPingToServer(AirDevice dev)
        {
            return SendPushPing(dev);
        }

        /// <summary>Makes sure the push connection is up before a device is pinged.</summary>
        public void checkPushConnect(AirDevice dev)
        {
            if (!mIsConnected && !mIsConnecting)
                CheckConnectState();
        }

        /// <summary>Tells the device that the session with it ends.</summary>
        public void SendTermination(AirDevice dev)
        {
            string strPid;
            Send(dev, @"termination", string.Empty, out strPid);
        }

        /// <summary>Opens the screen link to the device.</summary>
        public bool LinkVnc(AirDevice dev)
        {
            return LinkDeviceEx(dev, dev.PTAirLink);
        }

        /// <summary>Upgrade is set when the mirror add-on on the device is older than the one it needs.</summary>
        public AirCmdResult HasInstallPlugin(AirDevice dev)
        {
            return new AirCmdResult { Upgrade = dev.AirMirror.CurrentAddonVersion < dev.AirMirror.AddonVersion };
        }

        /// <summary>Looks up the device that shares its screen under strShareCode.</summary>
        public ExecuteResult GetDeviceBySharecode(string strShareCode)
        {
            AirDevice dev = new AirDevice();
            AirUser user = User;
            ExecuteResult result = new AirRemoteSupportServerData(this).GetDeviceBySharecode(strShareCode, AirSetting.Language, DeviceID, user != null ? user.ID : string.Empty, user != null ? user.Country : string.Empty, dev);
            result.Value = dev;
            return result;
        }
        #endregion
    }

}
