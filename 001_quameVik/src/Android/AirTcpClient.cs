using System;
using System.Text;
using WebSocket4Net;
using System.Windows.Forms;
using System.Net;
using System.Net.Sockets;
using SuperSocket.ClientEngine;
using System.IO;
using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>
    /// WebSocket类似实现，收发异步
    /// 兼容WebSocket，采用ws://Uri
    /// </summary>
    public class AirTcpClient
    {
        public event System.EventHandler Opened;

        public event System.EventHandler Closed;

        public event System.EventHandler<SuperSocket.ClientEngine.ErrorEventArgs> Error;

        public event System.EventHandler<MessageReceivedEventArgs> MessageReceived;

        /// <summary>
        /// Holds the last value set by OnOpened, OnClosed or OnError; before any of these runs it
        /// is the enum's default value.
        /// </summary>
        private AirTcpState _State;

        private string _Uri;

        private Socket _Client;

        private SocketAsyncEventArgs socketAsyncEventArgs;

        /// <summary>
        /// One set of receive arguments is reused by every BeginReceive, which works because the
        /// next read starts only after the previous one has completed.
        /// </summary>
        private SocketAsyncEventArgs socketAsyncEventArgsRecevie;

        /// <summary>
        /// Serializes Send so that each message's SendAsync is issued in the order Send was called,
        /// which keeps the header lines in sequence.
        /// </summary>
        private object lockSend;

        private Queue<string> msgQueueSend;

        private MemoryStream MemoryStreamRecevie;

        private Decoder decoderRecevie;

        public string Uri
        {
            get
            {
                return _Uri;
            }
            set
            {
                _Uri = value;
            }
        }

        public Socket Client
        {
            get
            {
                return _Client;
            }
            set
            {
                _Client = value;
            }
        }

        public AirTcpState State
        {
            get
            {
                return _State;
            }
        }

        public AirTcpClient(string uri)
        {
            _Uri = uri;
            // The IPv4 stream socket matches GetEndPoint, which picks only InterNetwork addresses;
            // NoDelay sends short header lines at once instead of holding them to merge; both OS
            // buffers are 2,097,152 bytes.
            _Client = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);
            _Client.NoDelay = true;
            _Client.SendBufferSize = 1024 * 1024 * 2;
            _Client.ReceiveBufferSize = 1024 * 1024 * 2;
            lockSend = new object();
            msgQueueSend = new Queue<string>();
            socketAsyncEventArgs = new SocketAsyncEventArgs();
            socketAsyncEventArgs.Completed += new System.EventHandler<System.Net.Sockets.SocketAsyncEventArgs>(SendCompleted);
            socketAsyncEventArgsRecevie = new SocketAsyncEventArgs();
            socketAsyncEventArgsRecevie.Completed += new System.EventHandler<System.Net.Sockets.SocketAsyncEventArgs>(ReceiveCompleted);
            // A single read hands over at most 1,048,576 bytes, so a longer peer message arrives
            // over several MessageReceived events.
            socketAsyncEventArgsRecevie.SetBuffer(new byte[1024 * 1024], 0, 1024 * 1024);
            MemoryStreamRecevie = new MemoryStream();
            decoderRecevie = Encoding.Default.GetDecoder();
        }

        private void OnOpened()
        {
            _State = AirTcpState.Open;
            if (Opened != null)
            {
                Opened(this, new EventArgs());
            }
        }

        private void OnClosed()
        {
            _State = AirTcpState.Close;
            if (Closed != null)
            {
                Closed(this, new EventArgs());
            }
        }

        private void OnError(string message)
        {
            _State = AirTcpState.Error;
            if (Error != null)
            {
                Error(this, new SuperSocket.ClientEngine.ErrorEventArgs(new Exception(message)));
            }
        }

        private void OnError(Exception ex)
        {
            _State = AirTcpState.Error;
            if (Error != null)
            {
                Error(this, new SuperSocket.ClientEngine.ErrorEventArgs(ex));
            }
        }

        /// <summary>
        /// A MessageReceived handler that throws has its exception dropped here, so
        /// ReceiveCompleted still reaches BeginReceive and the read loop goes on.
        /// </summary>
        private void OnMessageReceived(string msg)
        {
            try
            {
                if (MessageReceived != null)
                {
                    MessageReceived(this, new MessageReceivedEventArgs(msg));
                }
            }
            catch (Exception ex)
            {

            }
        }

        private bool CloseClient()
        {
            if (_Client == null || _Client.Connected == false)
            {
                return false;
            }
            try
            {
                _Client.Close();
                _Client.Dispose();
                return true;
            }
            catch
            {
                return false;
            }
        }

        private EndPoint GetEndPoint(string host, int port)
        {
            IPAddress ipAddress;
            IPAddress.TryParse(host, out ipAddress);
            if (ipAddress == null)
            {
                IPAddress[] addressList = null;
                addressList = Dns.GetHostEntry(host).AddressList;
                foreach (IPAddress address in addressList)
                {
                    if (address.AddressFamily == AddressFamily.InterNetwork)
                    {
                        ipAddress = address;
                        break;
                    }
                }
                if (ipAddress == null)
                {
                    OnError("localAdapterIP 获取失败");
                    return null;
                }
            }
            return new IPEndPoint(ipAddress, port);
        }

        private SocketAsyncEventArgs CreateConnectArgs(EndPoint ep)
        {
            SocketAsyncEventArgs socketAsyncEventArgs = new SocketAsyncEventArgs();
            socketAsyncEventArgs.RemoteEndPoint = ep;
            socketAsyncEventArgs.Completed += new EventHandler<SocketAsyncEventArgs>(ConnectCompleted);
            return socketAsyncEventArgs;
        }

        private SocketAsyncEventArgs CreateSendArgs()
        {
            SocketAsyncEventArgs socketAsyncEventArgs = new SocketAsyncEventArgs();
            socketAsyncEventArgs.Completed += new EventHandler<SocketAsyncEventArgs>(SendCompleted);
            return socketAsyncEventArgs;
        }

        private SocketAsyncEventArgs CreateReceiveArgs()
        {
            SocketAsyncEventArgs socketAsyncEventArgs = new SocketAsyncEventArgs();
            socketAsyncEventArgs.Completed += new EventHandler<SocketAsyncEventArgs>(ReceiveCompleted);
            socketAsyncEventArgs.SetBuffer(new byte[1024 * 1024], 0, 1024 * 1024);
            return socketAsyncEventArgs;
        }

        /// <summary>
        /// On success the order matters: OnOpened must set State to Open first, because
        /// SendHandshake returns at once in any other state, and BeginReceive then starts the read
        /// loop.
        /// </summary>
        private void ConnectCompleted(object lockSend, SocketAsyncEventArgs socketAsyncEventArgs)
        {
            if (socketAsyncEventArgs.SocketError != SocketError.Success)
            {
                OnError("Client连接失败错误码=" + socketAsyncEventArgs.SocketError);
            }
            else
            {
                OnOpened();
                SendHandshake();
                BeginReceive();
            }
        }

        /// <summary>
        /// Only failures are acted on; each send has its own arguments, so there is nothing to
        /// reset after a send succeeds.
        /// </summary>
        private void SendCompleted(object lockSend, SocketAsyncEventArgs socketAsyncEventArgs)
        {
            if (socketAsyncEventArgs.SocketError != SocketError.Success)
            {
                OnError("Client发送失败错误码=" + socketAsyncEventArgs.SocketError);
                return;
            }
        }

        /// <summary>
        /// The two failure paths leave different final states. On a socket error, OnError sets
        /// Error, then Close sets it to Close if the socket is still connected. On a zero-byte
        /// read, which means the peer shut down, Close runs first and OnError after it, so State
        /// ends as Error.
        /// </summary>
        private void ReceiveCompleted(object lockSend, SocketAsyncEventArgs socketAsyncEventArgs)
        {
            if (socketAsyncEventArgs.SocketError != SocketError.Success)
            {
                OnError("Client接收失败错误码=" + socketAsyncEventArgs.SocketError);
                Close();
                return;
            }
            else
            {
                if (socketAsyncEventArgs.BytesTransferred == 0)
                {
                    Close();
                    OnError("Client已经被远程关闭");
                    return;
                }
                if (socketAsyncEventArgs.BytesTransferred > 0)
                {
                    // Each read is raised as it arrives, as Send adds no delimiter or length to frame
                    // by; the decoder keeps the bytes of a character cut at the end of a read for the next.
                    char[] chars = new char[Encoding.Default.GetMaxCharCount(socketAsyncEventArgs.BytesTransferred)];
                    int charCount = decoderRecevie.GetChars(socketAsyncEventArgs.Buffer, 0, socketAsyncEventArgs.BytesTransferred, chars, 0);
                    if (charCount > 0)
                        OnMessageReceived(new string(chars, 0, charCount));
                    BeginReceive();
                }
            }
        }

        private bool CheckReceived(int count)
        {
            if (count <= 0)
            {
                _Client.Close();
                OnClosed();
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// For example, "AB" encodes to the bytes 0x41 0x42, which gives "QUI=".
        /// </summary>
        private string ToBase64(string text)
        {
            return Convert.ToBase64String(Encoding.Default.GetBytes(text));
        }

        private void SendHandshake()
        {
            if (_State != AirTcpState.Open)
            {
                return;
            }
            Send("GET / HTTP/1.1\r\n");
            Send("Host: " + Uri.Replace("ws://", "") + "\r\n");
            Send("Upgrade: websocket\r\n");
            Send("Origin: " + ToBase64(Uri) + "\r\n");
            Send("Sec-WebSocket-Version: 13\r\n");
            Send("Sec-WebSocket-Key: " + ToBase64("Ab" + Uri.Length + "CD") + "\r\n");
            Send("Connection: Upgrade\r\n");
            Send("\r\n");
        }

        /// <summary>
        /// A false return means the read finished synchronously and Completed will not fire, so the
        /// handler is called here. Back-to-back synchronous reads therefore chain through
        /// ReceiveCompleted and BeginReceive on the same stack.
        /// </summary>
        private void BeginReceive()
        {
            bool willRaiseEvent = _Client.ReceiveAsync(socketAsyncEventArgsRecevie);
            if (!willRaiseEvent)
            {
                ReceiveCompleted(_Client, socketAsyncEventArgsRecevie);
            }
        }

        public void Open()
        {
            SocketAsyncEventArgs connectArgs = CreateConnectArgs(GetEndPoint(Uri.Replace("ws://", ""), 80));
            bool willRaiseEvent = _Client.ConnectAsync(connectArgs);
            if (!willRaiseEvent)
            {
                ConnectCompleted(_Client, connectArgs);
            }
        }

        /// <summary>
        /// Acts only while the socket reports Connected, so a second call raises no further Closed
        /// event.
        /// </summary>
        public void Close()
        {
            if (_Client.Connected == true)
            {
                _Client.Close();
                OnClosed();
            }
        }

        /// <summary>
        /// Each call sends only the encoded bytes, with no length or delimiter. A fresh argument
        /// object per call keeps a pending send's buffer from being replaced by the next call. The
        /// lock is held only while the send is issued, not until it completes.
        /// </summary>
        public void Send(string msg)
        {
            lock (lockSend)
            {
                var msgBytes = Encoding.Default.GetBytes(msg);
                SocketAsyncEventArgs sendArgs = CreateSendArgs();
                sendArgs.SetBuffer(msgBytes, 0, msgBytes.Length);
                bool willRaiseEvent = _Client.SendAsync(sendArgs);
                if (!willRaiseEvent)
                {
                    SendCompleted(_Client, sendArgs);
                }
            }
        }
    }
}
