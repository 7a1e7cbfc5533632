/*
 * Opens an IPv4 TCP connection with a time limit by starting an asynchronous connect and waiting
 * on an event that the completion callback signals. ConnectSocket holds sObjLock for the whole
 * attempt, so only one attempt runs at a time. The result passes back through static fields that
 * CallBackMethod sets under sStateLock. sPending identifies the current attempt, so callbacks for
 * sockets from earlier attempts are ignored.
 */
using System;
using System.Net;
using System.Net.Sockets;

namespace quameVik.Android.Network
{
    class SocketConnector
    {
        static bool _connected;
        static Exception _Exception;
        static System.Threading.ManualResetEvent timeoutObj = new System.Threading.ManualResetEvent(false);

        static object sObjLock = new object();
        // Guards the shared state above against callbacks from attempts that already timed out.
        static object sStateLock = new object();
        static Socket sPending;
        /// <summary>Connect to a Host with a timeout</summary>
        /// <param name="ipAddress">address of the host</param>
        /// <param name="port">port of the host</param>
        /// <param name="timeoutSec">Timeout value in seconds</param>
        public static Socket ConnectSocket(IPAddress ipAddress, int port, int timeoutSec)
        {
            // Both buffers default to 2 * 1024 * 1024 = 2097152 bytes.
            return ConnectSocket(ipAddress, port, timeoutSec, 2 * 1024 * 1024);
        }
        /// <summary>Connect to a Host with a timeout</summary>
        /// <param name="ipAddress">address of the host</param>
        /// <param name="port">port of the host</param>
        /// <param name="timeoutSec">Timeout value in seconds</param>
        /// <param name="size">send and receive buffer size</param>
        public static Socket ConnectSocket(IPAddress ipAddress, int port, int timeoutSec, int size)
        {
            lock (sObjLock)
            {
                timeoutObj.Reset();
                _Exception = null;
                Socket mSocket = new Socket(AddressFamily.InterNetwork,
                                       SocketType.Stream, ProtocolType.Tcp);

                mSocket.SendBufferSize = size;
                mSocket.ReceiveBufferSize = size;
                // These 20000 ms limits govern later blocking sends and receives, not the connect,
                // which is bounded by timeoutSec.
                mSocket.ReceiveTimeout = 20000;
                mSocket.SendTimeout = 20000;
                lock (sStateLock)
                {
                    // Registering the socket and clearing the result under sStateLock means a late
                    // callback from an earlier attempt sees a different sPending and leaves this
                    // attempt's state alone.
                    sPending = mSocket;
                    timeoutObj.Reset();
                    _Exception = null;
                    _connected = false;
                }
                mSocket.BeginConnect(ipAddress, port, new AsyncCallback(CallBackMethod), mSocket);
                // Waits timeoutSec * 1000 ms, so 5 waits 5000 ms. A signal means the callback
                // finished, and _connected then separates a connected socket from a failed one,
                // which yields null.
                if (timeoutObj.WaitOne(timeoutSec * 1000, false))
                {
                    if (_connected)
                    {
                        return mSocket;
                    }
                    else
                    {
                        return null;
                    }
                }

                // On timeout, closing the socket ends the pending connect. If its callback still
                // signals the event, the next attempt resets it before waiting.
                mSocket.Close();
                return null;
            }
        }

        static void CallBackMethod(IAsyncResult asyncResult)
        {
            lock (sStateLock)
            {
                if (!ReferenceEquals(asyncResult.AsyncState, sPending))
                {
                    return;
                }
                try
                {
                    _connected = false;
                    Socket mSocket = asyncResult.AsyncState as Socket;
                    // EndConnect runs only when the socket reports Connected; otherwise _connected
                    // stays false.
                    if (null != mSocket && mSocket.Connected)
                    {
                        mSocket.EndConnect(asyncResult);
                        _connected = true; 
                    }
                }
                catch (Exception ex)
                {
                    _connected = false;
                    _Exception = ex;
                }
                finally
                {
                    // The event is signalled on every path, so the waiting ConnectSocket wakes as
                    // soon as the attempt ends, whether it succeeded or failed.
                    timeoutObj.Set();
                }
            }
        }
    }
}
