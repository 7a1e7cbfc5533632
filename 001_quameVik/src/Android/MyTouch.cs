/*
 * Packs typed values into byte records made of one type byte, a big-endian length field and the
 * payload, and converts integers to and from big-endian byte slices. GetTouch chooses, by type,
 * how the payload is encoded and how wide the length field is, then uses IntToArByte for the type
 * byte, the length and small integer payloads. IntFromArByte reverses IntToArByte on a
 * little-endian host.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Text;

namespace quameVik.Android
{
	public class MyTouch
	{
		//1M
		public static int MaxDataLength { get; set; } = 1048576;

		/// <summary>
		/// Copies the low lenBytes bytes of BitConverter's host-order array in reverse, which gives
		/// big-endian output on a little-endian host; for example 258 with lenBytes 2 gives {01,
		/// 02}. Higher bytes are dropped, and a lenBytes above 8 throws because GetBytes returns
		/// only 8 bytes.
		/// </summary>
		public static byte[] IntToArByte(long intValue, int lenBytes = 4)
		{
			byte[] retByte = new byte[lenBytes];
			byte[] arByte = BitConverter.GetBytes(intValue);

			for (int i = 0; i < lenBytes; i++)
			{
				retByte[lenBytes - 1 - i] = arByte[i];
			}
			return retByte;
		}

		public static long IntFromArByte(byte[] arrData, int startIndex, int length)
		{
			long intValue = 0;
			// A slice that does not fit inside arrData yields 0 instead of throwing.
			if (startIndex < 0 || arrData.Length < startIndex || arrData.Length < startIndex + length)
			{
				return intValue;
			}

			var arByte = new byte[length];
			for (int i = 0; i < length; i++)
			{
				arByte[i] = arrData[startIndex + length - 1 - i];
			}

			// A length of 2 is read as signed, so {FF, FE} gives -2, while a length of 1 is
			// unsigned. Any length other than 1, 2, 4 or 8 leaves the result at 0.
			switch (length)
			{
				case 8:
					intValue = BitConverter.ToInt64(arByte, 0);
					break;

				case 4:
					intValue = BitConverter.ToInt32(arByte, 0);
					break;

				case 2:
					intValue = BitConverter.ToInt16(arByte, 0);
					break;

				case 1:
					intValue = arByte[0];
					break;
			}

			return intValue;
		}

		public static byte[] GetTouch(skTouchType type, object value)
		{
			var list = new List<byte>();
			//这是数据的长度
			int length = 1;
			//这是值
			byte[] valueBytes = null;
			// Only text and images get a 4-byte length field. Every other case, including the port
			// and lock types, keeps the initial 1-byte length field, and the value must be a boxed
			// int.
			switch (type)
			{
				case skTouchType.skTouchInternationalText:
					length = 4;
					if (value is byte[])
					{
						valueBytes = (byte[])value;
					}
					else
					{
						valueBytes = Encoding.UTF8.GetBytes((string)value);
					}
					break;
				case skTouchType.skTouchAirImg:
					length = 4;
					if (value is byte[])
					{
						valueBytes = (byte[])value;
					}
					else
					{
						// A non-byte[] image value is encoded as PNG bytes, which become the
						// payload.
						var stream = new MemoryStream();
						try
						{
							(value as System.Drawing.Image).Save(stream, ImageFormat.Png);
							valueBytes = stream.ToArray();
						}
						finally
						{
							if (stream != null)
							{
								stream.Dispose();
							}
						}
					}
					break;
				case skTouchType.skTouchSvr2DevUdpPort:
				case skTouchType.skTouchSvr2DevPingTcpPort:
				case skTouchType.skTouchLockTaskPressed:
				case skTouchType.skTouchLockTaskUnpressed:
					valueBytes = IntToArByte((int)value, 2);
					break;
				case skTouchType.skTouchMhlSize:
				case skTouchType.skTouchMhlServicePort:
					valueBytes = IntToArByte((int)value, 4);
					break;
				default:
					length = 1;
					valueBytes = IntToArByte((int)value, 1);
					break;

			}
			// For example, a default-case type with value 5 becomes {type, 01, 05}.
			list.AddRange(MyTouch.IntToArByte((long)type, 1));
			list.AddRange(MyTouch.IntToArByte(valueBytes.Length, length));
			list.AddRange(valueBytes);
			return list.ToArray();
		}
	}
}
