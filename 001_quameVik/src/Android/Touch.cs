/*
 * Encodes one touch or key command as a short byte array whose layout is chosen by the stored Type
 * and filled from Value and, for key presses, Length. Callers set the properties first and then
 * call ToArByte. Nothing is checked until encoding, where a type without a layout throws. The
 * first byte identifies the command and the later bytes carry its data.
 */
using System;
using System.IO.Ports;
using System.Text;
using System.Management;
using quameVik.Android;

namespace quameVik.Android
{
    /// <summary>
    /// Touch.
    /// </summary>
    public class Touch
    {
        /// <summary>
        /// type of Touch.
        /// </summary>
        TouchType TouchType;
        /// <summary>
        /// length of Touch.
        /// </summary>
        int length;
        /// <summary>
        /// value of Touch.
        /// </summary>
        int value;

        #region method

        /// <summary>
        /// return a value of cu.
        /// </summary>
        public byte[] ToArByte()
        {
            byte[] a;
            switch (Type)
            {
                case TouchType.Key:
                    // Seven bytes: the command byte, an unused byte, the key byte, then four bytes
                    // of Length.
                    a = new byte[] { 2, 0, 0, 0, 0, 0, 0 };
                    // The cast keeps only the low eight bits, so Value 300 is sent as 44.
                    a[2] = (byte)Value;
                    // BitConverter uses the machine's byte order, so on a little-endian host
                    // Length 300 is copied into a[3..6] as 44,1,0,0.
                    byte[] length = BitConverter.GetBytes(Length);
                    Array.Copy(length, 0, a, 3, length.Length);
                    // Adds the four copied bytes to the starting 2, so the first byte ends as 6.
                    a[0] += (byte)(length.Length);

                    break;

                case TouchType.KeyDis:
                    a = new byte[] { 6, 0x02, 0x00, 0x00 };
                    a[2] = (byte)Value;
                    break;

                case TouchType.Down:
                    a = new byte[] { 3, 0, 0, 0, 0 };
                    // Value is split high byte first: 1000 gives a[2]=3 and a[3]=232, and a[4]
                    // stays 0.
                    a[2] = (byte)(Value / 256);
                    a[3] = (byte)(Value % 256);
                    break;

                case TouchType.Move:
                    a = new byte[] { 4, 0, 0, 0, 0 };
                    a[2] = (byte)(Value / 256);
                    a[3] = (byte)(Value % 256);
                    break;

                case TouchType.Up:
                    a = new byte[] { 1, 0, 0 };
                    break;

                case TouchType.Ask:
                    a = new byte[] { 5, 0, 0 };
                    break;

                case TouchType.Backlight:
                    a = new byte[] { 11, 0, 0 };
                    // Only the high byte is kept, so 512 sends 2 and any value below 256 sends 0.
                    a[2] = (byte)(Value / 256);
                    break;

                default:

                    // Types with no layout fail here instead of producing an empty message.
                    throw new ArgumentException("Not this Touch Type :" + Type.ToString());

            }
            return a;
        }
        #endregion

        #region Properties

        /// <summary>
        /// 获取或设置 TouchType
        /// </summary>
        public TouchType Type
        {
            get
            {
                return TouchType;
            }
            set
            {
                TouchType = value;
            }
        }

        /// <summary>
        /// 获取或设置underlying .
        /// </summary>
        public int Length
        {
            // Only the Key encoding reads Length; the other types ignore it.
            get
            {
                return length;
            }
            set
            {
                length = value;
            }
        }

        /// <summary>
        /// 获取或设置key vaule.
        /// </summary>
        public int Value
        {
            get
            {
                return value;
            }
            set
            {
                this.value = value;
            }
        }

        #endregion

    }
}
