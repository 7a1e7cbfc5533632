/*
 * Converts between System.Drawing images and a raw RGB565 format. The format is a header of two
 * 32-bit integers, width then height, followed by width*height 16-bit pixels. The two bytes of
 * each pixel are stored in the reverse order of the bitmap's in-memory layout. File, byte-array
 * and stream input all funnel into ToImage(PixelFormat, ...), which copies the pixels into an
 * unmanaged, row-padded buffer, wraps it in a Bitmap and may rescale it to a size SizeRegistry
 * picks from the pixel count. ToRgb565 goes the other way: it locks a 16bpp copy of an image and
 * writes the byte-swapped rows out.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using Sizing;

namespace quameVik.Android
{
    public static class Rgb565
    {
        static Rgb565()
        {
        }

        public static Image ToImage(string fileName)
        {
            // A missing file gives null rather than an exception; malformed content still throws.
            if (!System.IO.File.Exists(fileName))
                return null;
            System.IO.Stream stream = System.IO.File.OpenRead(fileName);
            Image img = ToImage(stream);
            if (stream != null) {
                // On success the reader inside ToImage has already closed this stream, and closing
                // it again has no effect.
                stream.Close();
                stream.Dispose();
            }
            return img;
        }

        public static Image ToImage(byte[] buffer)
        {
            Image img = null;
            // The buffer must hold the full layout, header included; bare pixels go through
            // ToImage(data, width, height) instead.
            System.IO.Stream stream = new System.IO.MemoryStream(buffer);
            img = ToImage(stream);
            if (stream != null)
                stream.Close();
            return img;
        }

        public static Image ToImage(System.IO.Stream stream)
        {
            System.IO.BinaryReader br = new System.IO.BinaryReader(stream);
            // BinaryReader reads these integers little-endian.
            int width = br.ReadInt32();
            int height = br.ReadInt32();
            // Computed as a long so huge dimensions are rejected instead of overflowing; 240x240
            // needs 115200 bytes.
            long byteCount = (long)width * height * 2;
            if (width <= 0 || height <= 0 || byteCount > int.MaxValue)
                throw new System.IO.InvalidDataException("Invalid image dimensions.");
            // Seekable streams are checked before the buffer is allocated. ReadBytes returns fewer
            // bytes at the end of a stream, so the check below still catches short input on
            // non-seekable streams.
            if (stream.CanSeek && byteCount > stream.Length - stream.Position)
                throw new System.IO.InvalidDataException("Image data is shorter than its dimensions require.");
            byte[] buffer = br.ReadBytes((int)byteCount);
            if (buffer.Length != byteCount)
                throw new System.IO.InvalidDataException("Image data is shorter than its dimensions require.");
            Image img = ToImage(PixelFormat.Format16bppRgb565, buffer, width, height);
            // Closing the reader also closes the caller's stream.
            br.Close();
            return img;
        }

        public static Image ToImage(PixelFormat format, byte[] data, int width, int height)
        {
            Image result;
            if (data == null)
                throw new ArgumentNullException(nameof(data));
            // Bytes per row without padding, width*16/8 for RGB565; for example, 6 for width 3.
            long requiredStride = ((long)width * Image.GetPixelFormatSize(format)) / 8;
            if (width <= 0 || height <= 0 || requiredStride <= 0 || requiredStride > int.MaxValue
                || requiredStride * height > data.Length)
                throw new ArgumentException("Image data does not match the given dimensions.", nameof(data));
            // GDI+ needs each row's stride to be a multiple of 4, so rows are padded up; 6 becomes
            // 8.
            long paddedStride = (requiredStride + 3) & ~3L;
            IntPtr hglbl = Marshal.AllocHGlobal(new IntPtr(paddedStride * height));
            try {
                int stride = (int)paddedStride;

                unsafe {
                    byte* ptr = (byte*)hglbl;
                    long total = requiredStride * height;
                    // i walks the packed input two bytes at a time. i / requiredStride is the row
                    // and i % requiredStride the column, so with width 3, input byte 6 lands at
                    // offset 8, the start of row 1. The pair's bytes are swapped on the way.
                    for (long i = 0; i < total; i += 2) {
                        ptr[i / requiredStride * stride + i % requiredStride] = data[i + 1];
                        ptr[(i + 1) / requiredStride * stride + (i + 1) % requiredStride] = data[i];
                    }
                }

                // This Bitmap reads straight from hglbl without copying it, so all use of it must
                // finish before the finally block frees that memory.
                using (Bitmap bmp = new Bitmap(width, height, stride, format, hglbl)) {
                    int imgResoliutionSize = width * height;

                    // LookupSize maps the pixel count to a registry size. For example, 100x100 is
                    // redrawn at 240x240 and 320x640 at 640x320, while an unlisted count between
                    // keys keeps its own size.
                    Size size = SizeRegistry.GetInstance().LookupSize(imgResoliutionSize);
                    if (!size.IsEmpty) {
                        width = size.Width;
                        height = size.Height;
                    }

                    using (var img2 = new Bitmap(bmp, new Size(width, height))) {
                        // The clone outlives the disposal of img2 and bmp and no longer depends on
                        // hglbl.
                        result = (Image)img2.Clone();

                    }
                }
            } finally {
                Marshal.FreeHGlobal(hglbl);
            }
            return result;
        }

        public static Image ToImage(byte[] data, int width, int height)
        {
            return ToImage(PixelFormat.Format16bppRgb565, data, width, height);
        }

        public static bool ToRgb565(Image image, string fileName)
        {
            System.IO.Stream stream = null;

            try {
                stream = System.IO.File.Create(fileName);
                // The header is written in the machine's byte order through BitConverter.
                byte[] mode = BitConverter.GetBytes(image.Width);
                stream.Write(mode, 0, mode.Length);
                mode = BitConverter.GetBytes(image.Height);
                stream.Write(mode, 0, mode.Length);
                // On success the inner call closes the stream, so the cleanup below runs only
                // after a failure.
                return ToRgb565(image, stream);
            } catch (Exception ex) {
                // Any failure, including one from the inner call, is reported only to debug output
                // and becomes false.
                System.Diagnostics.Debug.WriteLine(ex.Message);
            }

            if (stream != null)
                stream.Close();

            return false;
        }

        public unsafe static bool ToRgb565(Image image, System.IO.Stream stream)
        {
            System.IO.BinaryWriter bw = new System.IO.BinaryWriter(stream);
            // Packed output: two bytes per pixel with no row padding.
            byte[] buffer = new byte[image.Width * image.Height * 2];
            // A Bitmap copy lets any Image be locked, and LockBits converts it to RGB565 on the
            // way.
            Bitmap center = new Bitmap(image);
            Rectangle img_rect = new System.Drawing.Rectangle(0, 0, center.Width, center.Height);
            BitmapData data = center.LockBits(img_rect, ImageLockMode.ReadOnly, PixelFormat.Format16bppRgb565);

            if (data.Stride == 2*image.Width)//ICON判断图片是否为2倍宽度对齐
            {
                // Rows are contiguous here, so the whole block is copied in one pass, swapping
                // each pixel's two bytes.
                fixed (byte* ptr = buffer) {
                    byte* buf = (byte*)data.Scan0;
                    for (int i = 0; i < buffer.Length; i += 2) {
                        ptr[i] = buf[i + 1];
                        ptr[i + 1] = buf[i];
                    }
                }
            } else {
                fixed (byte* ptr = buffer) {
                    byte* buf = (byte*)data.Scan0;
                    int index = 0;
                    // Otherwise rows are copied one at a time: i steps by one packed row and index
                    // by the source stride, which skips the padding. Width 3 has 6-byte rows
                    // inside an 8-byte stride.
                    for (int i = 0; i < buffer.Length; i += ((image.Width) * 2)) {
                        if (data.Stride < 0) //图片旋转后，像素收尾颠倒
                        {
                            for (int j = 0; j < 2 * image.Width; j += 2) {
                                ptr[i + j] = buf[index + j + 1];
                                ptr[i + j + 1] = buf[index + j];
                            }
                            index -= data.Stride;
                        } else {
                            for (int j = 0; j < 2 * image.Width; j += 2) {
                                ptr[i + j] = buf[index + j + 1];
                                ptr[i + j + 1] = buf[index + j];
                            }
                            index += data.Stride;
                        }
                    }
                }
            }
            bw.Write(buffer);
            bw.Close();
            // The locked bits are released only after the buffer has been fully copied and
            // written.
            center.UnlockBits(data);
            center.Dispose();
            return true;
        }
    }
}
