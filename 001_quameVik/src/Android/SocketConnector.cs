/*
 * Turns the asynchronous BeginConnect into a blocking connect with a timeout. mLock lets only one
 * Connect run at a time, while mStateLock guards the static state shared with ConnectCallback. The
 * callback records success or the exception, then sets mConnectDone to wake the waiting call. A
 * socket is returned only when it connected within the timeout; otherwise it is closed and null
 * comes back.
 */
using System;
using System.Threading;
using System.Net;
using System.Net.Sockets;
using System.Windows.Forms;

namespace quameVik.Android
{
    class SocketConnector
    {
        private static bool mConnected;
        private static Exception mConnectException;
        private static ManualResetEvent mConnectDone;
        private static object mLock;
        private static object mStateLock;
        private static Socket mCurrentSocket;

        static SocketConnector()
        {
            mConnectDone = new ManualResetEvent(false);
            mLock = new object();
            mStateLock = new object();
            mConnected = false;
        }

        public static Socket Connect(IPAddress address, int port, int socketType)
        {
            // Timeout.Infinite makes WaitOne block until the callback fires.
            return Connect(address, port, socketType, Timeout.Infinite);
        }

        public static Socket Connect(IPAddress address, int port, int socketType, int timeout)
        {
            // socketType is cast straight to SocketType, so 1 means SocketType.Stream; the
            // protocol is left Unspecified for the system to choose.
            Socket socket = new Socket(address.AddressFamily, (SocketType)socketType, ProtocolType.Unspecified);
            IPEndPoint endPoint = new IPEndPoint(address, port);
            lock (mLock)
            {
                lock (mStateLock)
                {
                    mCurrentSocket = socket;
                    mConnected = false;
                    mConnectException = null;
                    // State is reset before BeginConnect, so this attempt starts unconnected with
                    // no stored exception and an unsignaled event.
                    mConnectDone.Reset();
                }
                socket.BeginConnect(endPoint, new AsyncCallback(ConnectCallback), socket);
                mConnectDone.WaitOne(timeout);
                if (mConnected)
                    return socket;
            }
            socket.Close();
            return null;
        }

        private static void ConnectCallback(IAsyncResult ar)
        {
            Socket socket = (Socket)ar.AsyncState;
            lock (mStateLock)
            {
                // A callback from an earlier socket whose wait already timed out is ignored. It
                // can neither mark the current attempt connected nor wake its wait.
                if (socket != mCurrentSocket)
                    return;
                try
                {
                    socket.EndConnect(ar);
                    mConnected = true;
                }
                catch (Exception ex)
                {
                    mConnectException = ex;
                }
                finally
                {
                    mConnectDone.Set();
                }
            }
        }
    }
}
