// Part of the stand-in for MQTTnet 4, which no registry serves for net48: the MQTT 3.1.1 wire
// format (fixed header, remaining length, length-prefixed strings) of the packets the client uses.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Threading;
using System.Threading.Tasks;

namespace MQTTnet.Packets
{
    internal enum MqttPacketType
    {
        Connect = 1,
        ConnAck = 2,
        Publish = 3,
        PubAck = 4,
        PubRec = 5,
        PubRel = 6,
        PubComp = 7,
        Subscribe = 8,
        SubAck = 9,
        PingReq = 12,
        PingResp = 13,
        Disconnect = 14
    }

    /// <summary>One control packet: its type, the four flag bits of the first byte, and its body.</summary>
    internal sealed class MqttPacket
    {
        public MqttPacket(MqttPacketType type, int flags, byte[] body)
        {
            Type = type;
            Flags = flags;
            Body = body;
        }

        public MqttPacketType Type { get; }
        public int Flags { get; }
        public byte[] Body { get; }

        /// <summary>The packet identifier that PUBACK, PUBREC, PUBREL, PUBCOMP and SUBACK start with.</summary>
        public ushort LeadingPacketId => (ushort)((Body[0] << 8) | Body[1]);

        public byte[] ToBytes()
        {
            var bytes = new List<byte> { (byte)(((int)Type << 4) | Flags) };
            int length = Body.Length;
            do
            {
                byte digit = (byte)(length % 128);
                length /= 128;
                if (length > 0)
                    digit |= 0x80;
                bytes.Add(digit);
            }
            while (length > 0);
            bytes.AddRange(Body);
            return bytes.ToArray();
        }

        /// <summary>Reads the next packet; null when the broker has closed the connection.</summary>
        public static async Task<MqttPacket> ReadAsync(Stream stream, CancellationToken cancellationToken)
        {
            var first = await ReadExactAsync(stream, 1, cancellationToken).ConfigureAwait(false);
            if (first == null)
                return null;

            int length = 0, multiplier = 1;
            while (true)
            {
                var digit = await ReadExactAsync(stream, 1, cancellationToken).ConfigureAwait(false);
                if (digit == null)
                    return null;
                length += (digit[0] & 0x7F) * multiplier;
                if ((digit[0] & 0x80) == 0)
                    break;
                multiplier *= 128;
                if (multiplier > 128 * 128 * 128)
                    throw new InvalidDataException("Malformed remaining length.");
            }

            var body = length == 0 ? new byte[0] : await ReadExactAsync(stream, length, cancellationToken).ConfigureAwait(false);
            if (body == null)
                return null;
            return new MqttPacket((MqttPacketType)(first[0] >> 4), first[0] & 0x0F, body);
        }

        private static async Task<byte[]> ReadExactAsync(Stream stream, int count, CancellationToken cancellationToken)
        {
            var buffer = new byte[count];
            int read = 0;
            while (read < count)
            {
                int n = await stream.ReadAsync(buffer, read, count - read, cancellationToken).ConfigureAwait(false);
                if (n == 0)
                    return null;
                read += n;
            }
            return buffer;
        }
    }

    /// <summary>Builds a packet body.</summary>
    internal sealed class MqttPacketWriter
    {
        private readonly List<byte> bytes = new List<byte>();

        public MqttPacketWriter Byte(int value)
        {
            bytes.Add((byte)value);
            return this;
        }

        public MqttPacketWriter UInt16(int value)
        {
            bytes.Add((byte)(value >> 8));
            bytes.Add((byte)value);
            return this;
        }

        public MqttPacketWriter Binary(byte[] value)
        {
            UInt16(value.Length);
            bytes.AddRange(value);
            return this;
        }

        public MqttPacketWriter String(string value)
        {
            return Binary(Encoding.UTF8.GetBytes(value ?? ""));
        }

        public MqttPacketWriter Raw(byte[] value)
        {
            bytes.AddRange(value);
            return this;
        }

        public MqttPacket ToPacket(MqttPacketType type, int flags = 0)
        {
            return new MqttPacket(type, flags, bytes.ToArray());
        }
    }

    /// <summary>Reads a PUBLISH body.</summary>
    internal static class MqttPublishReader
    {
        public static MqttApplicationMessage Read(MqttPacket packet, out ushort packetId)
        {
            var body = packet.Body;
            int topicLength = (body[0] << 8) | body[1];
            string topic = Encoding.UTF8.GetString(body, 2, topicLength);
            int offset = 2 + topicLength;
            int qos = (packet.Flags >> 1) & 3;
            packetId = 0;
            if (qos > 0)
            {
                packetId = (ushort)((body[offset] << 8) | body[offset + 1]);
                offset += 2;
            }
            var payload = new byte[body.Length - offset];
            Array.Copy(body, offset, payload, 0, payload.Length);
            return new MqttApplicationMessage
            {
                Topic = topic,
                Payload = payload,
                QualityOfServiceLevel = (Protocol.MqttQualityOfServiceLevel)qos
            };
        }
    }
}
