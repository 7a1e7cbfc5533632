/*
 * Carries the state of one mirrored-screen screenshot event for an Android device: the device,
 * event type, image, region, lengths, rotation, orientation, scale, quality and input-method flag,
 * plus a public GCHandle and an ID. Both constructors record only the device, so every other value
 * keeps its field default (Type is Event, LockScreen is true, numbers are zero, the image is null)
 * until a caller sets it. The image is the one resource the class releases itself, through
 * DisposeMe, which the holder calls once it no longer needs the image.
 */
using quameVik.CoreFoundation;
using NLog;
using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace quameVik.Android
{
    public class AirMirrorScreenshotArgs : EventArgs
    {
        private int _Action;
        private AirDevice _Device;
        private AirMirrorScreenshotType _Type = AirMirrorScreenshotType.Event;
        private System.Drawing.Image _ImageData;
        /// <summary>
        /// Handler is a public GCHandle field that nothing in this class allocates or frees, so
        /// whoever fills it is responsible for releasing it.
        /// </summary>
        public GCHandle Handler;
        private System.Drawing.Rectangle _Rect;
        private int _Length;
        private bool _LockScreen = true;
        private RotateFlipType _PhoneRotation;
        private RotateFlipType _Rotation;
        private int _Orientation;
        private int _Scale;
        private int _Quality;
        private int _Flag;//截屏标识，1显示输入法，2隐藏输入法(普通情况下都是传0)
        public long ID;

        public int DataLength { get; set; }

        public AirDevice Device
        {
            get
            {
                return this._Device;
            }
            set
            {
                this._Device = value;
            }
        }

        public AirMirrorScreenshotType Type
        {
            get
            {
                return this._Type;
            }
            set
            {
                this._Type = value;
            }
        }

        public System.Drawing.Image ImageData
        {
            get
            {
                return this._ImageData;
            }
            set
            {
                this._ImageData = value;
            }
        }

        public System.Drawing.Rectangle Rect
        {
            get
            {
                return this._Rect;
            }
            set
            {
                this._Rect = value;
            }
        }

        public int Length
        {
            get
            {
                return this._Length;
            }
            set
            {
                this._Length = value;
            }
        }

        public bool LockScreen
        {
            get
            {
                return this._LockScreen;
            }
            set
            {
                this._LockScreen = value;
            }
        }

        public RotateFlipType PhoneRotation
        {
            get
            {
                return this._PhoneRotation;
            }
            set
            {
                this._PhoneRotation = value;
            }
        }

        public RotateFlipType Rotation
        {
            get
            {
                return this._Rotation;
            }
            set
            {
                this._Rotation = value;
            }
        }

        public int Orientation
        {
            get
            {
                return this._Orientation;
            }
            set
            {
                this._Orientation = value;
            }
        }

        public int Scale
        {
            get
            {
                return this._Scale;
            }
            set
            {
                this._Scale = value;
            }
        }

        public int Quality
        {
            get
            {
                return this._Quality;
            }
            set
            {
                this._Quality = value;
            }
        }

        public int Flag
        {
            get
            {
                return this._Flag;
            }
            set
            {
                this._Flag = value;
            }
        }

        /// <summary>
        /// ShowIme and HideIme are read-only views of Flag: 1 makes ShowIme true, 2 makes HideIme
        /// true, and 0 or any other value leaves both false, so the two can never be true at once.
        /// </summary>
        public bool ShowIme { get { return _Flag == 1; } }
        public bool HideIme
        {
            get
            {
                return this._Flag == 2;
            }
        }
        /// <summary>
        /// 用于解析手机到PC GET动作图片请求数据包.
        /// </summary>
        /// <param name="dev">从哪个手机解析数据.</param>
        public AirMirrorScreenshotArgs(AirDevice dev)
        {
            this._Device = dev;
        }

        /// <summary>
        /// 用于解析发送收到的图片.
        /// </summary>
        /// <param name="dev">从哪个手机解析数据</param>
        /// <param name="data">数据</param>
        public AirMirrorScreenshotArgs(AirDevice dev, byte[] data)
        {
            this._Device = dev;
        }

        /// <summary>
        /// Maps a rotation code to a clockwise System.Drawing rotation with no flip: 1 gives 90, 2
        /// gives 180 and 3 gives 270 degrees, while 0 and any other value, negatives included, fall
        /// to no rotation.
        /// </summary>
        private static RotateFlipType ToRotateFlipType(int a)
        {
            switch (a)
            {
                case 1:
                    return RotateFlipType.Rotate90FlipNone;
                case 2:
                    return RotateFlipType.Rotate180FlipNone;
                case 3:
                    return RotateFlipType.Rotate270FlipNone;
                default:
                    return RotateFlipType.RotateNoneFlipNone;
            }
        }

        /// <summary>
        /// Disposes the image and clears the field, so a second call finds null and does nothing.
        /// Any exception from Dispose is logged at Error level under the Android key and swallowed
        /// rather than passed to the caller.
        /// </summary>
        public void DisposeMe()
        {
            try
            {
                if (this._ImageData != null)
                {
                    this._ImageData.Dispose();
                    this._ImageData = null;
                }
            }
            catch (Exception ex)
            {
                AirLog.Log(AirModelKey.Android, AirLogLevel.Error, ex.ToString());
            }
        }
    }
}
