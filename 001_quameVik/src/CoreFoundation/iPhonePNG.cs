/*
 * Reads PNG files as lists of chunks and rewrites those containing a CgBI chunk into a form
 * System.Drawing can decode. All IDAT data is joined, rewrapped from raw deflate into a zlib
 * stream, and written back as one IDAT with a fresh CRC, and the CgBI chunk is dropped.
 * ImageFromFile decodes the rewritten bytes from memory, then exchanges red and blue in each pixel
 * and divides colors by alpha. ImageSaveAs writes the rewritten chunks to a file without that
 * pixel step. CRC-32 and Adler-32 are computed here, using a table built once when the type
 * initializes.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.IO.Compression;
using System.Runtime.InteropServices;
using System.Text;


namespace quameVik.CoreFoundation
{
    public partial class iPhonePNG
    {
        private static readonly byte[] pngSignature = new byte[8] { 137, 80, 78, 71, 13, 10, 26, 10 };
        /// <summary>
        /// Built during static initialization, so the table is ready before any CalculateCrc call.
        /// </summary>
        private static readonly uint[] crcTable = CreateCrcTable();

        private static List<PngChunk> ReadChunks(BinaryReader reader)
        {
            // Input shorter than the signature, or not starting with it, yields null, which both
            // public methods treat as not a PNG.
            if (reader.BaseStream.Length >= 8L && IsPngSignature(reader.ReadBytes(8)))
            {
                List<PngChunk> list = new List<PngChunk>();
                PngChunk item;
                do
                {
                    item = new PngChunk(reader);
                    list.Add(item);
                }
                while (item.Signature != "IEND" && reader.BaseStream.Position < reader.BaseStream.Length);
                return list;
            }
            return null;
        }

        private static bool IsPngSignature(byte[] header)
        {
            if (header.Length != pngSignature.Length)
            {
                return false;
            }
            for (int i = 0; i < pngSignature.Length; i++)
            {
                if (header[i] != pngSignature[i])
                {
                    return false;
                }
            }
            return true;
        }

        private static List<PngChunk> LoadChunks(string fileName)
        {
            FileStream fileStream = File.OpenRead(fileName);
            BinaryReader reader = new BinaryReader(fileStream);
            List<PngChunk> result = ReadChunks(reader);
            reader.Close();
            reader.Dispose();
            fileStream.Close();
            fileStream.Dispose();
            return result;
        }

        private static void WritePng(PngChunk[] chunks, BinaryWriter writer)
        {
            bool isCgBI = false;
            MemoryStream idatStream = new MemoryStream();
            foreach (PngChunk chunk in chunks)
            {
                if (chunk.Signature == "CgBI")
                {
                    isCgBI = true;
                }
                else if (chunk.Signature == "IDAT")
                {
                    idatStream.Write(chunk.Data, 0, chunk.Data.Length);
                }
            }
            byte[] idatData = idatStream.ToArray();
            idatStream.Dispose();
            // Only CgBI files get their IDAT data rewrapped; other files keep the joined bytes as
            // they were, though the chunk is still re-emitted below with a recomputed CRC.
            if (isCgBI && idatData.Length > 0)
            {
                idatData = ConvertToZlib(idatData);
            }

            writer.Write(pngSignature);
            bool idatWritten = false;
            for (int i = 0; i < chunks.Length; i++)
            {
                if (chunks[i].Signature == "CgBI")
                {
                    continue;
                }
                // The merged IDAT takes the place of the first IDAT and later ones are skipped, so
                // its position relative to other chunks is kept.
                if (chunks[i].Signature == "IDAT")
                {
                    if (idatWritten)
                    {
                        continue;
                    }
                    using (PngChunk idat = new PngChunk("IDAT"))
                    {
                        idat.Data = idatData;
                        // The CRC must be recomputed because the data changed; chunks copied
                        // through unchanged keep the CRC they were read with.
                        idat.CRC = CalculateCrc(idat);
                        idat.WriteTo(writer);
                    }
                    idatWritten = true;
                }
                else
                {
                    chunks[i].WriteTo(writer);
                }
            }
            writer.Flush();
        }

        /// <summary>
        /// Inflates the raw deflate data in full, then compresses it again inside a zlib frame: the
        /// two-byte header, the deflate data, and the Adler-32 of the uncompressed bytes, most
        /// significant byte first.
        /// </summary>
        private static byte[] ConvertToZlib(byte[] rawDeflate)
        {
            byte[] inflated;
            using (MemoryStream input = new MemoryStream(rawDeflate))
            using (DeflateStream inflater = new DeflateStream(input, CompressionMode.Decompress))
            using (MemoryStream output = new MemoryStream())
            {
                inflater.CopyTo(output);
                inflated = output.ToArray();
            }

            using (MemoryStream result = new MemoryStream())
            {
                result.WriteByte(0x78);
                result.WriteByte(0x9C);
                // leaveOpen is true so that disposing the compressor flushes its final block
                // without closing result, which still has to take the checksum.
                using (DeflateStream deflater = new DeflateStream(result, CompressionMode.Compress, true))
                {
                    deflater.Write(inflated, 0, inflated.Length);
                }
                uint adler = CalculateAdler32(inflated);
                result.WriteByte((byte)(adler >> 24));
                result.WriteByte((byte)(adler >> 16));
                result.WriteByte((byte)(adler >> 8));
                result.WriteByte((byte)adler);
                return result.ToArray();
            }
        }

        private static uint CalculateAdler32(byte[] bytes)
        {
            // Example: for the single byte 97, a becomes 98 and b becomes 98, giving 0x00620062.
            // Taking the modulo at each step keeps both sums far below uint overflow.
            uint a = 1u;
            uint b = 0u;
            foreach (byte value in bytes)
            {
                a = (a + value) % 65521u;
                b = (b + a) % 65521u;
            }
            return (b << 16) | a;
        }

        private static uint[] CreateCrcTable()
        {
            uint[] table = new uint[256];
            for (uint i = 0; i < 256; i++)
            {
                uint value = i;
                for (int j = 0; j < 8; j++)
                {
                    // 0xEDB88320 is the bit-reversed CRC-32 polynomial used by PNG. Each entry is
                    // the CRC of one byte value after eight shifts, and entry 0 stays 0.
                    value = ((value & 1) != 0) ? (0xEDB88320u ^ (value >> 1)) : (value >> 1);
                }
                table[i] = value;
            }
            return table;
        }

        private static uint CalculateCrc(PngChunk chunk)
        {
            // PNG's CRC covers the type and data fields but not the length, starting from all ones
            // and inverting at the end.
            uint crc = 0xFFFFFFFFu;
            crc = UpdateCrc(crc, Encoding.ASCII.GetBytes(chunk.Signature));
            crc = UpdateCrc(crc, chunk.Data);
            return crc ^ 0xFFFFFFFFu;
        }

        private static uint UpdateCrc(uint crc, byte[] bytes)
        {
            foreach (byte value in bytes)
            {
                crc = crcTable[(crc ^ value) & 0xFFu] ^ (crc >> 8);
            }
            return crc;
        }

        private static void RestorePixels(Bitmap bitmap, bool keepPremultipliedAlpha)
        {
            // With Format32bppArgb, each pixel lies in memory as blue, green, red, alpha. Swapping
            // bytes 0 and 2 therefore exchanges red and blue.
            BitmapData bitmapData = bitmap.LockBits(new Rectangle(0, 0, bitmap.Width, bitmap.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb);
            int num = Math.Abs(bitmapData.Stride) * Math.Abs(bitmapData.Height);
            IntPtr scan = bitmapData.Scan0;
            byte[] pixels = new byte[num];
            Marshal.Copy(scan, pixels, 0, num);
            for (int i = 0; i + 3 < num; i += 4)
            {
                byte blue = pixels[i];
                pixels[i] = pixels[i + 2];
                pixels[i + 2] = blue;
                if (!keepPremultipliedAlpha)
                {
                    byte alpha = pixels[i + 3];
                    if (alpha > 0 && alpha < 255)
                    {
                        for (int c = 0; c < 3; c++)
                        {
                            // Undoes premultiplied alpha. Example: alpha 128 with a stored 64
                            // gives 64*255/128 = 127. Alpha 0 and 255 are left unchanged, and
                            // Math.Min caps a channel stored above its alpha at 255.
                            pixels[i + c] = (byte)Math.Min(255, pixels[i + c] * 255 / alpha);
                        }
                    }
                }
            }
            Marshal.Copy(pixels, 0, scan, num);
            bitmap.UnlockBits(bitmapData);
        }

        public static Image ImageFromFile(string strImageFile)
        {
            return ImageFromFile(strImageFile, onlyReturnIOS_Png: false);
        }

        /// <summary>
        /// Returns null when onlyReturnIOS_Png is set and the file has no CgBI chunk, including
        /// files that are not PNGs at all.
        /// </summary>
        public static Image ImageFromFile(string strImageFile, bool onlyReturnIOS_Png, bool blnDisposeMemoryStream = false)
        {
            MemoryStream memoryStream = null;
            Image image = null;
            try
            {
                memoryStream = new MemoryStream();
                bool isIosPng = false;
                List<PngChunk> list = LoadChunks(strImageFile);
                if (list != null)
                {
                    foreach (PngChunk chunk in list)
                    {
                        if (chunk.Signature == "CgBI")
                        {
                            isIosPng = true;
                        }
                    }
                    if (isIosPng)
                    {
                        BinaryWriter writer = new BinaryWriter(memoryStream);
                        WritePng(list.ToArray(), writer);
                        memoryStream.Position = 0L;
                    }
                }
                if (onlyReturnIOS_Png && !isIosPng)
                {
                    return null;
                }
                // The memory stream stays empty unless a CgBI file was rewritten, so every other
                // file is loaded directly from disk. GDI+ needs the stream to stay open while the
                // image is used, which is why it is closed only when blnDisposeMemoryStream asks
                // for it.
                image = ((memoryStream.Length != 0) ? Image.FromStream(memoryStream, useEmbeddedColorManagement: false, validateImageData: false) : Image.FromFile(strImageFile));
                if (image.Width == 0 || image.Height == 0)
                {
                    image = Image.FromFile(strImageFile);
                }
                if (isIosPng)
                {
                    Bitmap bitmap = (Bitmap)image;
                    RestorePixels(bitmap, keepPremultipliedAlpha: false);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                if (memoryStream != null && blnDisposeMemoryStream)
                {
                    memoryStream.Close();
                    memoryStream.Dispose();
                }
            }
            return image;
        }

        public static bool ImageSaveAs(string srcImageFile, string desImageFile)
        {
            try
            {
                List<PngChunk> list = LoadChunks(srcImageFile);
                if (list != null)
                {
                    // A non-PNG source writes nothing, and the method returns false.
                    using (BinaryWriter writer = new BinaryWriter(File.Create(desImageFile)))
                    {
                        WritePng(list.ToArray(), writer);
                    }
                }
                else
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return true;
        }

        /// <summary>
        /// Holds one PNG chunk in its file layout: a big-endian length, four type bytes, the data,
        /// and a big-endian CRC.
        /// </summary>
        private class PngChunk : IDisposable
        {
            private uint length;
            private byte[] type;
            private byte[] data;
            private uint crc;
            private bool disposed;

            public string Signature
            {
                get { return Encoding.ASCII.GetString(type); }
            }

            public uint Length
            {
                get { return length; }
            }

            public uint Size
            {
                // Size adds 12 for the length, type and CRC fields, four bytes each.
                get { return length + 12u; }
            }

            public byte[] Data
            {
                get { return data; }
                // Setting data keeps length in step with it, while the CRC is left for the caller
                // to set.
                set
                {
                    data = value ?? new byte[0];
                    length = (uint)data.Length;
                }
            }

            public uint CRC
            {
                get { return crc; }
                set { crc = value; }
            }

            protected static uint ReadUInt32(BinaryReader reader)
            {
                byte[] bytes = reader.ReadBytes(4);
                if (bytes.Length < 4)
                {
                    throw new EndOfStreamException();
                }
                return (uint)((bytes[0] << 24) | (bytes[1] << 16) | (bytes[2] << 8) | bytes[3]);
            }

            protected static void WriteUInt32(BinaryWriter writer, uint value)
            {
                writer.Write((byte)(value >> 24));
                writer.Write((byte)(value >> 16));
                writer.Write((byte)(value >> 8));
                writer.Write((byte)value);
            }

            public PngChunk(string signature)
            {
                type = Encoding.ASCII.GetBytes(signature);
                data = new byte[0];
            }

            public PngChunk(BinaryReader reader)
            {
                length = ReadUInt32(reader);
                type = reader.ReadBytes(4);
                Stream stream = reader.BaseStream;
                // A length above int.MaxValue, or larger than what remains in a seekable stream,
                // is rejected before the array is allocated.
                if (length > int.MaxValue || (stream.CanSeek && length > stream.Length - stream.Position))
                {
                    throw new EndOfStreamException();
                }
                data = reader.ReadBytes((int)length);
                crc = ReadUInt32(reader);
            }

            public PngChunk(PngChunk chunk)
            {
                length = chunk.length;
                // Copies the type and data arrays, so the copy shares no buffers with its source.
                type = (byte[])chunk.type.Clone();
                data = (byte[])chunk.data.Clone();
                crc = chunk.crc;
            }

            public void WriteTo(BinaryWriter writer)
            {
                WriteUInt32(writer, length);
                writer.Write(type);
                writer.Write(data);
                WriteUInt32(writer, crc);
            }

            public void Dispose()
            {
                if (!disposed)
                {
                    // Dropping the data is all that disposal does; the chunk holds no unmanaged
                    // resources.
                    data = null;
                    disposed = true;
                }
            }
        }

        private partial class HeaderChunk : PngChunk
        {
            private uint width;
            private uint height;
            private int bitDepth;
            private int colorType;
            private int compressionMethod;
            private int filterMethod;
            private int interlaceMethod;

            public uint Width
            {
                get { return width; }
            }

            public uint Height
            {
                get { return height; }
            }

            public int BitDepth
            {
                get { return bitDepth; }
            }

            public int ColorType
            {
                get { return colorType; }
            }

            public bool HasPalette
            {
                // These read the PNG color-type bits 1, 2 and 4. Type 6 reports color and alpha;
                // type 3 reports palette and color.
                get { return (colorType & 1) != 0; }
            }

            public bool HasColor
            {
                get { return (colorType & 2) != 0; }
            }

            public bool HasAlpha
            {
                get { return (colorType & 4) != 0; }
            }
        }
    }
}
