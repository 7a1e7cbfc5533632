using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using System.Net;

namespace SuperSocket.ClientEngine.Proxy
{
    /// <summary>
    /// Socks5 connector
    /// </summary>
    public partial class Socks5Connector : ProxyConnectorBase
    {
        private ArraySegment<byte> authenticationRequest;

        private static byte[] handshakeRequest;

        /// <summary>
        /// Per-connection state carried in SocketAsyncEventArgs.UserToken, so every async send and
        /// receive callback can find its socket, target and handshake step.
        /// </summary>
        private class ConnectionContext
        {
            private Socket currentSocket;

            private EndPoint remoteEndPoint;

            private List<byte> receiveBuffer;

            private int bytesReceived;

            /// <summary>
            /// Gets the current socket.
            /// </summary>
            /// <returns>The current socket.</returns>
            public Socket GetSocket()
            {
                return currentSocket;
            }

            /// <summary>
            /// Sets the current socket.
            /// </summary>
            /// <param name="socket">The current socket.</param>
            public void SetSocket(Socket socket)
            {
                currentSocket = socket;
            }

            /// <summary>
            /// Gets or sets the state.
            /// </summary>
            /// <value>
            /// The state.
            /// </value>
            public IProxyState State { get; set; }

            /// <summary>
            /// Gets the remote endpoint.
            /// </summary>
            /// <returns>The remote endpoint.</returns>
            public EndPoint GetRemoteEndPoint()
            {
                return remoteEndPoint;
            }

            /// <summary>
            /// Sets the remote endpoint.
            /// </summary>
            /// <param name="endPoint">The remote endpoint.</param>
            public void SetRemoteEndPoint(EndPoint endPoint)
            {
                remoteEndPoint = endPoint;
            }

            /// <summary>
            /// Gets the received data buffer.
            /// </summary>
            /// <returns>The received data buffer.</returns>
            public List<byte> GetReceiveBuffer()
            {
                return receiveBuffer;
            }

            /// <summary>
            /// Sets the received data buffer.
            /// </summary>
            /// <param name="buffer">The received data buffer.</param>
            public void SetReceiveBuffer(List<byte> buffer)
            {
                receiveBuffer = buffer;
            }

            /// <summary>
            /// Gets the expected data length.
            /// </summary>
            /// <returns>The length of the expected data.</returns>
            public int GetBytesReceived()
            {
                return bytesReceived;
            }

            /// <summary>
            /// Sets the expected data length.
            /// </summary>
            /// <param name="count">The length of the expected data.</param>
            public void SetBytesReceived(int count)
            {
                bytesReceived = count;
            }
        }

        /// <summary>
        /// Connects to remote endpoint
        /// </summary>
        /// <param name="remoteEndPoint">The target remote endpoint which you want to connect.</param>
        public override void Connect(EndPoint remoteEndPoint)
        {
            // Only IP and DNS endpoints are accepted. Null or any other endpoint type is reported
            // through OnException, and no socket is created.
            if (remoteEndPoint == null || !(remoteEndPoint is IPEndPoint || remoteEndPoint is DnsEndPoint))
            {
                OnException(new Exception("Unsupport remote endpoint!"));
                return;
            }

            var connectSocket = CreateSocket(remoteEndPoint);

            var e = new SocketAsyncEventArgs();
            // Zero-length buffer, because the connect itself carries no data. The greeting is sent
            // only after the connect completes.
            e.SetBuffer(Buffer.EmptyBuffer, 0, 0);

            var context = new ConnectionContext
            {
                State = IProxyState.SendingAuthenticationRequest
            };
            context.SetSocket(connectSocket);
            context.SetRemoteEndPoint(remoteEndPoint);

            e.UserToken = context;

            // The socket connects to the proxy, not the target. The target stays in the context
            // for the later connect request.
            e.RemoteEndPoint = ProxyEndPoint;
            e.Completed += IO_Completed;

            StartSocketConnect(connectSocket, e, remoteEndPoint is DnsEndPoint);
        }

        /// <summary>
        /// Processes the proxy connection.
        /// </summary>
        /// <param name="socket">The connected socket.</param>
        /// <param name="targetEndPoint">The remote endpoint which the connector should help to connect.</param>
        /// <param name="e">The socket async event argment.</param>
        /// <param name="exception">The exception.</param>
        protected override void ProcessConnect(Socket socket, object targetEndPoint, SocketAsyncEventArgs e, Exception exception)
        {
            // ProcessAuthenticationRequest always returns true, so after a clean connect Completed
            // is raised later from ProcessReceive. A connect failure goes straight to Completed
            // with the exception.
            if (exception == null && ProcessAuthenticationRequest(socket, e))
                return;

            var handler = Completed;

            if (handler != null)
            {
                handler(this, new ProxyEventArgs(socket, exception));
            }
        }

        /// <summary>
        /// Processes the send.
        /// </summary>
        /// <param name="e">The socket async event argments.</param>
        protected override void ProcessSend(SocketAsyncEventArgs e)
        {
            var sourceState = e != null ? e.UserToken as ConnectionContext : null;

            if (sourceState == null)
                return;

            var socket = sourceState.GetSocket();

            IProxyState nextState = IProxyState.None;

            // After the greeting, wait for the method reply. After the connect request the state
            // stays SendingConnectionRequest, which ProcessReceive treats as awaiting the connect
            // reply. Any other state ends the exchange without a receive.
            switch (sourceState.State)
            {
                case IProxyState.SendingAuthenticationRequest:
                    nextState = IProxyState.ReceivingAuthenticationResponse;
                    break;
                case IProxyState.SendingConnectionRequest:
                    nextState = IProxyState.SendingConnectionRequest;
                    break;
            }

            sourceState.State = nextState;

            // ReceiveAsync returning false means it finished synchronously and Completed will not
            // fire, so the handler is called directly.
            if (nextState != IProxyState.None && !socket.ReceiveAsync(e))
                ProcessReceive(e);
        }

        /// <summary>
        /// Processes the authentication request.
        /// </summary>
        /// <param name="socket">The proxy socket.</param>
        /// <param name="e">The socket async event argments.</param>
        /// <returns></returns>
        private bool ProcessAuthenticationRequest(Socket socket, SocketAsyncEventArgs e)
        {
            if (e == null)
                e = new SocketAsyncEventArgs { UserToken = new ConnectionContext() };

            // SOCKS5 greeting: version 5, one method offered, method 0 (no authentication). The
            // same event args then receive the proxy's reply.
            e.SetBuffer(new byte[] { 5, 1, 0 }, 0, 3);

            var sourceState = e.UserToken as ConnectionContext;
            sourceState.State = IProxyState.SendingAuthenticationRequest;
            sourceState.SetSocket(socket);

            // A synchronous finish raises no Completed event, so ProcessSend is called here
            // instead.
            if (!socket.SendAsync(e))
                ProcessSend(e);

            return true;
        }

        /// <summary>
        /// Processes the receive.
        /// </summary>
        /// <param name="e">The socket async event argments.</param>
        protected override void ProcessReceive(SocketAsyncEventArgs e)
        {
            var sourceState = e != null ? e.UserToken as ConnectionContext : null;

            if (sourceState == null)
                return;

            var state = sourceState.State;
            var socket = sourceState.GetSocket();

            switch (state)
            {
                case IProxyState.ReceivingAuthenticationResponse:

                    // The method reply needs two bytes (version, chosen method). Anything shorter
                    // is not parsed, and another receive is posted.
                    if (e.SocketError != SocketError.Success || e.BytesTransferred == 0)
                    {
                        OnException(new SocketException((int)(e.SocketError != SocketError.Success ? e.SocketError : SocketError.ConnectionReset)));
                        return;
                    }

                    if (e.BytesTransferred < 2)
                    {
                        if (!socket.ReceiveAsync(e))
                            ProcessReceive(e);

                        return;
                    }

                    // The first reply byte must be SOCKS version 5. Anything else is reported as a
                    // refused connection.
                    if (e.Buffer[0] != 5)
                    {
                        OnException(new SocketException((int)SocketError.ConnectionRefused));
                        return;
                    }

                    // ByteUtil reads the chosen method from the reply. A method it rejects ends
                    // the handshake as refused.
                    if (ByteUtil.CheckAuthenticationMethod(e, out var authenticationMethod))
                    {
                        SendAuthentication(socket, e, authenticationMethod);
                    }
                    else
                    {
                        OnException(new SocketException((int)SocketError.ConnectionRefused));
                    }

                    break;

                case IProxyState.SendingConnectionRequest:

                    // The connect reply is not parsed until at least two bytes have arrived.
                    if (e.SocketError != SocketError.Success || e.BytesTransferred == 0)
                    {
                        OnException(new SocketException((int)(e.SocketError != SocketError.Success ? e.SocketError : SocketError.ConnectionReset)));
                        return;
                    }

                    if (e.BytesTransferred < 2)
                    {
                        if (!socket.ReceiveAsync(e))
                            ProcessReceive(e);

                        return;
                    }

                    // Each failure code maps to the nearest SocketError, and unknown codes fall
                    // back to ConnectionRefused. Only Complete leaves the switch to raise
                    // Completed.
                    switch (ByteUtil.CheckConnectResult(e))
                    {
                        case ByteUtil.ConnectResult.Complete:
                            break;
                        case ByteUtil.ConnectResult.Denied:
                            OnException(new SocketException((int)SocketError.AccessDenied));
                            return;
                        case ByteUtil.ConnectResult.NetworkUnreachable:
                            OnException(new SocketException((int)SocketError.NetworkUnreachable));
                            return;
                        case ByteUtil.ConnectResult.HostUnreachable:
                            OnException(new SocketException((int)SocketError.HostUnreachable));
                            return;
                        case ByteUtil.ConnectResult.ConnectionRefused:
                            OnException(new SocketException((int)SocketError.ConnectionRefused));
                            return;
                        case ByteUtil.ConnectResult.TtlExpired:
                            OnException(new SocketException((int)SocketError.TimedOut));
                            return;
                        default:
                            OnException(new SocketException((int)SocketError.ConnectionRefused));
                            return;
                    }

                    // On this path Completed is raised only for success. Every failure above goes
                    // through OnException instead.
                    var handler = Completed;

                    if (handler != null)
                    {
                        handler(this, new ProxyEventArgs(sourceState.GetSocket()));
                    }

                    break;
            }
        }

        /// <summary>
        /// Receives the data
        /// </summary>
        /// <param name="e">The source event args.</param>
        private void ReceiveData(SocketAsyncEventArgs e)
        {
            var sourceState = e != null ? e.UserToken as ConnectionContext : null;

            if (sourceState == null)
                return;

            var socket = sourceState.GetSocket();

            var expectedLength = sourceState.GetBytesReceived();
            if (expectedLength <= 0)
                return;

            e.UserToken = sourceState;

            var receivedDataBuffer = sourceState.GetReceiveBuffer();

            if (socket.ReceiveAsync(e))
                return;

            if (receivedDataBuffer.Count + e.BytesTransferred < expectedLength)
            {
                receivedDataBuffer.AddRange(e.Buffer.Take(e.BytesTransferred));
                ReceiveData(e);
                return;
            }

            int leftLength = expectedLength - receivedDataBuffer.Count;

            receivedDataBuffer.AddRange(e.Buffer.Take(leftLength));

            ProcessReceive(e);
        }

        /// <summary>
        /// Sends the authentication.
        /// </summary>
        /// <param name="socket">The proxy socket.</param>
        /// <param name="e">The socket async event argments.</param>
        /// <param name="authenticationMethod">The authentication method.</param>
        private void SendAuthentication(Socket socket, SocketAsyncEventArgs e, AuthenticationMethod authenticationMethod)
        {
            // No credentials are ever sent. If the chosen method needs authentication, the
            // connection is refused rather than continued.
            if (AuthenticationRequired(authenticationMethod))
            {
                OnException(new SocketException((int)SocketError.ConnectionRefused));
                return;
            }

            SendConnectionRequest(socket, e);
        }

        /// <summary>
        /// Sends the connection request.
        /// </summary>
        /// <param name="socket">The proxy socket.</param>
        /// <param name="e">The socket async event argments.</param>
        private void SendConnectionRequest(Socket socket, SocketAsyncEventArgs e)
        {
            var sourceState = e.UserToken as ConnectionContext;
            sourceState.State = IProxyState.SendingConnectionRequest;
            sourceState.SetSocket(socket);

            // The whole connect request is sent: 4 header bytes, the target address and 2 port
            // bytes.
            var connectionRequest = ByteUtil.CreateConnectionRequest(sourceState.GetRemoteEndPoint());
            e.SetBuffer(connectionRequest, 0, connectionRequest.Length);

            if (!socket.SendAsync(e))
                ProcessSend(e);
        }
    }
}
