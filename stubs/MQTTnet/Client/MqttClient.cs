// Stand-in for MQTTnet 4 (MQTTnet.Client.MqttClient), which no registry serves for net48: a small
// MQTT 3.1.1 client over TCP. It connects (CONNECT/CONNACK, clean session, user name and password),
// publishes at QoS 0, 1 (PUBACK) and 2 (PUBREC/PUBREL/PUBCOMP), subscribes (SUBSCRIBE/SUBACK),
// receives messages at every level and acknowledges them, keeps the connection alive (PINGREQ) and
// disconnects (DISCONNECT). Received messages are handed on in the order they arrive.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;
using MQTTnet.Diagnostics;
using MQTTnet.Exceptions;
using MQTTnet.Packets;
using MQTTnet.Protocol;

namespace MQTTnet.Client
{
    public sealed class MqttClient : IDisposable
    {
        private static readonly TimeSpan KeepAlivePeriod = TimeSpan.FromSeconds(15);

        private readonly MqttNetEventLogger logger;
        private readonly SemaphoreSlim writeLock = new SemaphoreSlim(1, 1);
        private readonly ConcurrentDictionary<int, TaskCompletionSource<MqttPacket>> waiting = new ConcurrentDictionary<int, TaskCompletionSource<MqttPacket>>();
        private readonly ConcurrentDictionary<ushort, bool> receivedExactlyOnce = new ConcurrentDictionary<ushort, bool>();
        private readonly object deliveryLock = new object();
        private Task delivery = Task.FromResult(0);
        private Connection connection;
        private int lastPacketId;
        private bool disposed;

        /// <summary>One TCP connection to the broker.</summary>
        private sealed class Connection
        {
            public TcpClient Tcp;
            public Stream Stream;
            public TimeSpan Timeout;
            public Timer KeepAliveTimer;
            public bool Connected;
            public int Ended;
            public readonly CancellationTokenSource Cancel = new CancellationTokenSource();
            public readonly TaskCompletionSource<MqttPacket> ConnAck = new TaskCompletionSource<MqttPacket>(TaskCreationOptions.RunContinuationsAsynchronously);
        }

        internal MqttClient(MqttNetEventLogger logger)
        {
            this.logger = logger;
        }

        public event Func<MqttApplicationMessageReceivedEventArgs, Task> ApplicationMessageReceivedAsync;
        public event Func<MqttClientConnectedEventArgs, Task> ConnectedAsync;
        public event Func<MqttClientDisconnectedEventArgs, Task> DisconnectedAsync;
        public event Func<MqttClientConnectingEventArgs, Task> ConnectingAsync;

        public bool IsConnected
        {
            get
            {
                var c = connection;
                return c != null && c.Connected && c.Ended == 0;
            }
        }

        /// <summary>
        /// Connects and returns the broker's answer. A refusal is returned (ResultCode); a connection
        /// that cannot be made, or an answer that does not come within options.Timeout, throws.
        /// Either way a failed attempt raises DisconnectedAsync.
        /// </summary>
        public async Task<MqttClientConnectResult> ConnectAsync(MqttClientOptions options, CancellationToken cancellationToken = default(CancellationToken))
        {
            if (IsConnected)
                throw new InvalidOperationException("The client is already connected.");
            var tcpOptions = options.ChannelOptions ?? throw new ArgumentException("The options name no broker.", nameof(options));

            await RaiseAsync(ConnectingAsync, new MqttClientConnectingEventArgs(options)).ConfigureAwait(false);

            var c = new Connection { Timeout = options.Timeout };
            connection = c;
            Log("Connecting to " + tcpOptions.Server + ":" + tcpOptions.Port);
            MqttClientConnectResult result;
            try
            {
                c.Tcp = new TcpClient();
                await WithTimeout(c.Tcp.ConnectAsync(tcpOptions.Server, tcpOptions.Port), c.Timeout, cancellationToken).ConfigureAwait(false);
                c.Stream = c.Tcp.GetStream();
                var reading = ReadLoopAsync(c);
                await SendAsync(c, ConnectPacket(options)).ConfigureAwait(false);
                var ack = await WithTimeout(c.ConnAck.Task, c.Timeout, cancellationToken).ConfigureAwait(false);
                result = new MqttClientConnectResult { ResultCode = ToResultCode(ack.Body[1]) };
            }
            catch (Exception ex)
            {
                var error = ex as MqttCommunicationException ?? new MqttCommunicationException("Connecting to the broker failed: " + ex.Message, ex);
                await EndAsync(c, MqttClientDisconnectReason.UnspecifiedError, error.Message, null, error).ConfigureAwait(false);
                throw error;
            }

            if (result.ResultCode != MqttClientConnectResultCode.Success)
            {
                await EndAsync(c, MqttClientDisconnectReason.UnspecifiedError, "The broker refused the connection: " + result.ResultCode, result, null).ConfigureAwait(false);
                return result;
            }

            c.Connected = true;
            c.KeepAliveTimer = new Timer(_ => Ping(c), null, KeepAlivePeriod, KeepAlivePeriod);
            Log("Connected");
            await RaiseAsync(ConnectedAsync, new MqttClientConnectedEventArgs(result)).ConfigureAwait(false);
            return result;
        }

        public async Task DisconnectAsync(MqttClientDisconnectOptions options, CancellationToken cancellationToken = default(CancellationToken))
        {
            var c = connection;
            if (c == null || c.Ended != 0)
                return;
            try
            {
                await SendAsync(c, new MqttPacket(MqttPacketType.Disconnect, 0, new byte[0])).ConfigureAwait(false);
            }
            catch (Exception ex)
            {
                Log("Sending DISCONNECT failed: " + ex.Message);
            }
            await EndAsync(c, options?.Reason ?? MqttClientDisconnectReason.NormalDisconnection, options?.ReasonString, null, null).ConfigureAwait(false);
        }

        /// <summary>Returns once the broker has the message as its level asks; throws when it has not within the timeout.</summary>
        public async Task<MqttClientPublishResult> PublishAsync(MqttApplicationMessage applicationMessage, CancellationToken cancellationToken = default(CancellationToken))
        {
            var c = ConnectedOrThrow();
            int qos = (int)applicationMessage.QualityOfServiceLevel;
            ushort id = qos > 0 ? NextPacketId() : (ushort)0;
            var writer = new MqttPacketWriter().String(applicationMessage.Topic);
            if (qos > 0)
                writer.UInt16(id);
            var packet = writer.Raw(applicationMessage.Payload ?? new byte[0]).ToPacket(MqttPacketType.Publish, qos << 1);

            if (qos == 0)
            {
                await SendAsync(c, packet).ConfigureAwait(false);
            }
            else if (qos == 1)
            {
                await RequestAsync(c, packet, MqttPacketType.PubAck, id, cancellationToken).ConfigureAwait(false);
            }
            else
            {
                await RequestAsync(c, packet, MqttPacketType.PubRec, id, cancellationToken).ConfigureAwait(false);
                var release = new MqttPacketWriter().UInt16(id).ToPacket(MqttPacketType.PubRel, 2);
                await RequestAsync(c, release, MqttPacketType.PubComp, id, cancellationToken).ConfigureAwait(false);
            }
            return new MqttClientPublishResult { ReasonCode = MqttClientPublishReasonCode.Success };
        }

        public async Task<MqttClientSubscribeResult> SubscribeAsync(string topic, MqttQualityOfServiceLevel qualityOfServiceLevel = MqttQualityOfServiceLevel.AtMostOnce, CancellationToken cancellationToken = default(CancellationToken))
        {
            var c = ConnectedOrThrow();
            ushort id = NextPacketId();
            var packet = new MqttPacketWriter().UInt16(id).String(topic).Byte((int)qualityOfServiceLevel).ToPacket(MqttPacketType.Subscribe, 2);
            var ack = await RequestAsync(c, packet, MqttPacketType.SubAck, id, cancellationToken).ConfigureAwait(false);
            var items = new List<MqttClientSubscribeResultItem>();
            for (int i = 2; i < ack.Body.Length; i++)
                items.Add(new MqttClientSubscribeResultItem((MqttClientSubscribeResultCode)ack.Body[i]));
            return new MqttClientSubscribeResult(items);
        }

        /// <summary>Drops the connection without DISCONNECT and without raising events.</summary>
        public void Dispose()
        {
            disposed = true;
            var c = connection;
            if (c != null)
                EndAsync(c, MqttClientDisconnectReason.NormalDisconnection, null, null, null).Wait();
        }

        private async Task ReadLoopAsync(Connection c)
        {
            Exception error = null;
            try
            {
                while (true)
                {
                    var packet = await MqttPacket.ReadAsync(c.Stream, c.Cancel.Token).ConfigureAwait(false);
                    if (packet == null)
                        break;
                    if (packet.Type == MqttPacketType.ConnAck && packet.Body[1] != 0)
                    {
                        // refused: ConnectAsync ends the connection with the broker's answer
                        c.ConnAck.TrySetResult(packet);
                        return;
                    }
                    await HandleAsync(c, packet).ConfigureAwait(false);
                }
            }
            catch (Exception ex)
            {
                error = ex;
            }
            await EndAsync(c, MqttClientDisconnectReason.UnspecifiedError,
                error == null ? "The broker closed the connection." : error.Message, null,
                error == null ? null : new MqttCommunicationException(error.Message, error)).ConfigureAwait(false);
        }

        private async Task HandleAsync(Connection c, MqttPacket packet)
        {
            switch (packet.Type)
            {
                case MqttPacketType.ConnAck:
                    c.ConnAck.TrySetResult(packet);
                    break;
                case MqttPacketType.Publish:
                    ushort id;
                    var message = MqttPublishReader.Read(packet, out id);
                    if (message.QualityOfServiceLevel == MqttQualityOfServiceLevel.AtMostOnce)
                    {
                        Deliver(message);
                    }
                    else if (message.QualityOfServiceLevel == MqttQualityOfServiceLevel.AtLeastOnce)
                    {
                        Deliver(message);
                        await SendAsync(c, new MqttPacketWriter().UInt16(id).ToPacket(MqttPacketType.PubAck)).ConfigureAwait(false);
                    }
                    else
                    {
                        // a repeat of a message not yet released is not handed on again
                        if (receivedExactlyOnce.TryAdd(id, true))
                            Deliver(message);
                        await SendAsync(c, new MqttPacketWriter().UInt16(id).ToPacket(MqttPacketType.PubRec)).ConfigureAwait(false);
                    }
                    break;
                case MqttPacketType.PubRel:
                    bool released;
                    receivedExactlyOnce.TryRemove(packet.LeadingPacketId, out released);
                    await SendAsync(c, new MqttPacketWriter().UInt16(packet.LeadingPacketId).ToPacket(MqttPacketType.PubComp)).ConfigureAwait(false);
                    break;
                case MqttPacketType.PubAck:
                case MqttPacketType.PubRec:
                case MqttPacketType.PubComp:
                case MqttPacketType.SubAck:
                    TaskCompletionSource<MqttPacket> waiter;
                    if (waiting.TryRemove(Key(packet.Type, packet.LeadingPacketId), out waiter))
                        waiter.TrySetResult(packet);
                    break;
            }
        }

        private void Deliver(MqttApplicationMessage message)
        {
            var args = new MqttApplicationMessageReceivedEventArgs(message);
            lock (deliveryLock)
            {
                delivery = delivery.ContinueWith(_ => RaiseAsync(ApplicationMessageReceivedAsync, args), TaskScheduler.Default).Unwrap();
            }
        }

        private async Task<MqttPacket> RequestAsync(Connection c, MqttPacket packet, MqttPacketType replyType, ushort id, CancellationToken cancellationToken)
        {
            var waiter = new TaskCompletionSource<MqttPacket>(TaskCreationOptions.RunContinuationsAsynchronously);
            int key = Key(replyType, id);
            waiting[key] = waiter;
            try
            {
                await SendAsync(c, packet).ConfigureAwait(false);
                return await WithTimeout(waiter.Task, c.Timeout, cancellationToken).ConfigureAwait(false);
            }
            finally
            {
                TaskCompletionSource<MqttPacket> removed;
                waiting.TryRemove(key, out removed);
            }
        }

        private async Task SendAsync(Connection c, MqttPacket packet)
        {
            var bytes = packet.ToBytes();
            await writeLock.WaitAsync().ConfigureAwait(false);
            try
            {
                await c.Stream.WriteAsync(bytes, 0, bytes.Length).ConfigureAwait(false);
                await c.Stream.FlushAsync().ConfigureAwait(false);
            }
            finally
            {
                writeLock.Release();
            }
        }

        private void Ping(Connection c)
        {
            if (c.Ended != 0)
                return;
            SendAsync(c, new MqttPacket(MqttPacketType.PingReq, 0, new byte[0]))
                .ContinueWith(t => Log("Sending PINGREQ failed: " + t.Exception.GetBaseException().Message), TaskContinuationOptions.OnlyOnFaulted);
        }

        /// <summary>Ends a connection once: closes the socket, fails what waits on it, and raises DisconnectedAsync.</summary>
        private async Task EndAsync(Connection c, MqttClientDisconnectReason reason, string reasonString, MqttClientConnectResult connectResult, Exception exception)
        {
            if (Interlocked.Exchange(ref c.Ended, 1) != 0)
                return;

            c.KeepAliveTimer?.Dispose();
            c.Cancel.Cancel();
            try
            {
                c.Tcp?.Close();
            }
            catch (Exception)
            {
                // the socket is gone already
            }
            var ended = new MqttCommunicationException("The connection to the broker ended.");
            c.ConnAck.TrySetException(ended);
            foreach (var key in waiting.Keys)
            {
                TaskCompletionSource<MqttPacket> waiter;
                if (waiting.TryRemove(key, out waiter))
                    waiter.TrySetException(ended);
            }
            receivedExactlyOnce.Clear();

            Log("Disconnected" + (reasonString == null ? "" : ": " + reasonString));
            if (!disposed)
                await RaiseAsync(DisconnectedAsync, new MqttClientDisconnectedEventArgs(reason, reasonString, connectResult, exception)).ConfigureAwait(false);
        }

        private Connection ConnectedOrThrow()
        {
            var c = connection;
            if (c == null || !c.Connected || c.Ended != 0)
                throw new MqttCommunicationException("The client is not connected.");
            return c;
        }

        private MqttPacket ConnectPacket(MqttClientOptions options)
        {
            string user = options.Credentials?.GetUserName(options);
            byte[] password = options.Credentials?.GetPassword(options);
            bool hasUser = !string.IsNullOrEmpty(user);
            bool hasPassword = hasUser && password != null && password.Length > 0;
            int flags = 0x02 | (hasUser ? 0x80 : 0) | (hasPassword ? 0x40 : 0); // 0x02: clean session

            var writer = new MqttPacketWriter()
                .String("MQTT")
                .Byte((int)options.ProtocolVersion)
                .Byte(flags)
                .UInt16((int)KeepAlivePeriod.TotalSeconds)
                .String(options.ClientId ?? "");
            if (hasUser)
                writer.String(user);
            if (hasPassword)
                writer.Binary(password);
            return writer.ToPacket(MqttPacketType.Connect);
        }

        private static MqttClientConnectResultCode ToResultCode(byte returnCode)
        {
            switch (returnCode)
            {
                case 0: return MqttClientConnectResultCode.Success;
                case 1: return MqttClientConnectResultCode.UnsupportedProtocolVersion;
                case 2: return MqttClientConnectResultCode.ClientIdentifierNotValid;
                case 3: return MqttClientConnectResultCode.ServerUnavailable;
                case 4: return MqttClientConnectResultCode.BadUserNameOrPassword;
                case 5: return MqttClientConnectResultCode.NotAuthorized;
                default: return MqttClientConnectResultCode.UnspecifiedError;
            }
        }

        private ushort NextPacketId()
        {
            int id = Interlocked.Increment(ref lastPacketId);
            return (ushort)((id & 0x7FFFFFFF) % 65535 + 1);
        }

        private static int Key(MqttPacketType type, ushort id)
        {
            return ((int)type << 16) | id;
        }

        private static async Task WithTimeout(Task task, TimeSpan timeout, CancellationToken cancellationToken)
        {
            using (var cancelDelay = CancellationTokenSource.CreateLinkedTokenSource(cancellationToken))
            {
                var delay = Task.Delay(timeout, cancelDelay.Token);
                if (await Task.WhenAny(task, delay).ConfigureAwait(false) != task)
                {
                    cancellationToken.ThrowIfCancellationRequested();
                    throw new MqttCommunicationException("The broker did not answer in time.");
                }
                cancelDelay.Cancel();
            }
            await task.ConfigureAwait(false);
        }

        private static async Task<T> WithTimeout<T>(Task<T> task, TimeSpan timeout, CancellationToken cancellationToken)
        {
            await WithTimeout((Task)task, timeout, cancellationToken).ConfigureAwait(false);
            return task.Result;
        }

        private async Task RaiseAsync<T>(Func<T, Task> handlers, T args)
        {
            if (handlers == null)
                return;
            foreach (Func<T, Task> handler in handlers.GetInvocationList())
            {
                try
                {
                    await handler(args).ConfigureAwait(false);
                }
                catch (Exception ex)
                {
                    Log("An event handler failed: " + ex.Message);
                }
            }
        }

        private void Log(string message)
        {
            logger?.Publish(message);
        }
    }
}
