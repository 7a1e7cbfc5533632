/*
 * Reads the Exif tag list from a JPEG file. Reader checks for the start-of-image marker in the
 * first two bytes and the end-of-image marker in the last two. Only then does ExtractInfo run:
 * ExifLocated walks the segment headers to the APP1 "Exif" segment, and ReadByteOrder reads the
 * TIFF header's byte order into bigEnd. The first IFD's offset and entry count follow, then
 * ReadEntries fills JEntryList. Every step shares the single stream fSt and its current position,
 * and OrderBytes uses bigEnd for every multi-byte value after the byte-order mark.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace quameVik.CoreFoundation
{
	public class ExifReader
	{
		private bool IsDisposed;
		/// <summary>
		/// True when the TIFF header starts with "MM"; OrderBytes reverses bytes whenever this
		/// differs from the machine's order.
		/// </summary>
		private bool bigEnd;
		private bool ErrorInFile;
		private FileStream fSt;
		/// <summary>
		/// Cached stream length used by every bounds check while parsing.
		/// </summary>
		private long filelen;
		private bool fileOpen;
		private byte[] segmentLength;
		private int lenJEntryList;
		/// <summary>
		/// Replaced with a new list on each ReadEntries call, so it holds only the last file's
		/// entries.
		/// </summary>
		private List<TIFDEntry> JEntryList;
		private JPEGInfo jpegInfo;
		public ExifReader()
		{
		}
		/// <summary>
		/// Repeated calls return early; after a finished Reader call the stream is already null, so
		/// nothing is closed twice.
		/// </summary>
		public void Dispose()
		{
			if (this.IsDisposed)
			{
				return;
			}
			this.IsDisposed = true;
			if (this.fSt != null)
			{
				this.fSt.Close();
				this.fSt.Dispose();
				this.fSt = null;
			}
		}
		/// <summary>
		/// Returns a new JPEGInfo even when the file is missing, too short or not a JPEG; the
		/// stream is closed before returning in each of those cases.
		/// </summary>
		public JPEGInfo Reader(string filePath)
		{
			ErrorInFile = false;
			this.jpegInfo = new JPEGInfo();
			if (File.Exists(filePath))
			{
				this.fSt = new FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read);
				this.filelen = this.fSt.Length;
				// Four bytes are the minimum that holds both a two-byte start marker and a
				// two-byte end marker.
				if (this.filelen >= 4L)
				{
					byte[] buffer = new byte[2];
					this.fSt.Read(buffer, 0, 2);
					this.fSt.Position = this.filelen - 2;
					byte[] buffer2 = new byte[2];
					this.fSt.Read(buffer2, 0, 2);
					// If [0] = FF and [1] = D8 then this is a genuine jpeg file as SOI marker present.
					if (buffer[0] == 255 && buffer[1] == 216)
					{
						// end should now be FF D9 - end image marker.
						if (buffer2[0] == 255 && buffer2[1] == 217)
						{
							this.fileOpen = true;
							this.ExtractInfo();
						}
					}
				}
				this.fSt.Close();
				this.fSt.Dispose();
				this.fSt = null;
			}
			return this.jpegInfo;
		}
		private bool ExtractInfo()
		{
			if (!this.ExifLocated())
			{
				return false;
			}
			// The TIFF header starts here, and IFD offsets count from it: with tiffStart 12 and
			// ifdOffset 8, the IFD is read at 20.
			long tiffStart = this.fSt.Position;
			if (!this.ReadByteOrder())
			{
				this.ErrorInFile = true;
				return false;
			}
			// Two bytes of TIFF magic number followed by the four-byte first-IFD offset; only
			// bytes 2 to 5 are decoded.
			byte[] buffer = new byte[6];
			if (this.fSt.Read(buffer, 0, 6) < 6)
			{
				this.ErrorInFile = true;
				return false;
			}
			int ifdOffset = BitConverter.ToInt32(this.OrderBytes(buffer, 2, 4), 0);
			// The extra 2 makes sure the IFD's two-byte entry count still lies inside the file.
			if (ifdOffset < 0 || tiffStart + ifdOffset + 2L > this.filelen)
			{
				this.ErrorInFile = true;
				return false;
			}
			this.fSt.Position = tiffStart + ifdOffset;
			buffer = new byte[2];
			if (this.fSt.Read(buffer, 0, 2) < 2)
			{
				this.ErrorInFile = true;
				return false;
			}
			this.lenJEntryList = BitConverter.ToUInt16(this.OrderBytes(buffer, 0, 2), 0);
			this.ReadEntries(this.lenJEntryList);
			return true;
		}
		private bool ExifLocated()
		{
			// Skips the two-byte start-of-image marker checked by Reader.
			this.fSt.Position = 2L;
			while (this.fSt.Position < this.filelen - 1L)
			{
				byte[] buffer = new byte[2];
				if (this.fSt.Read(buffer, 0, 2) < 2)
				{
					break;
				}
				// A byte that is not FF, start-of-scan (DA) or end-of-image (D9) ends the search,
				// because no more segment headers are walked after image data begins.
				if (buffer[0] != 255 || buffer[1] == 218 || buffer[1] == 217)
				{
					return false;
				}
				byte marker = buffer[1];
				buffer = new byte[2];
				if (this.fSt.Read(buffer, 0, 2) < 2)
				{
					break;
				}
				this.segmentLength = buffer;
				this.jpegInfo.SegmentLength = this.ToLength(this.segmentLength);
				// The length field counts its own two bytes: bytes 00 10 give 16, leaving 14 bytes
				// to skip.
				long num2 = (long)this.ToLength(this.segmentLength) - 2L;
				if (marker == 225)
				{
					buffer = new byte[6];
					this.fSt.Read(buffer, 0, 6);
					string text = Encoding.ASCII.GetString(buffer);
					// Lower-casing lets "Exif\0\0" match; on a match the stream is left at the
					// TIFF header.
					if (text.ToLower() == "exif\0\0")
					{
						return true;
					}
					// The six identifier bytes were already consumed by the read above.
					num2 -= 6L;
				}
				// A length field below 2 would make the seek go backwards.
				if (num2 < 0L)
				{
					this.ErrorInFile = true;
					return false;
				}
				this.fSt.Seek(num2, SeekOrigin.Current);
			}
			return false;
		}
		private bool ReadByteOrder()
		{
			byte[] buffer = new byte[2];
			this.fSt.Read(buffer, 0, 2);
			// "II" means little-endian data and "MM" big-endian; anything else fails the read.
			string text = ((char)buffer[0]).ToString() + (char)buffer[1];
			this.bigEnd = (text.ToLower() == "mm");
			return this.GetByteOrder(text) != "unknown";
		}
		private void ReadEntries(int count)
		{
			this.JEntryList = new List<TIFDEntry>();
			for (int i = 0; i < count; i++)
			{
				// Each entry is 12 bytes; the loop stops at end of file, so the list can hold
				// fewer entries than count.
				if (this.fSt.Position + 12L > this.filelen)
				{
					break;
				}
				TIFDEntry entry = this.ReadEntry(i);
				this.AddEntry(entry);
			}
		}
		private TIFDEntry ReadEntry(int index)
		{
			byte[] buffer = new byte[12];
			this.fSt.Read(buffer, 0, 12);
			TIFDEntry entry = new TIFDEntry();
			// Entry layout: tag (2 bytes), type (2), count (4), then a 4-byte field read both as
			// address and as value.
			entry.transformer = BitConverter.ToUInt16(this.OrderBytes(buffer, 0, 2), 0);
			entry.type = BitConverter.ToUInt16(this.OrderBytes(buffer, 2, 2), 0);
			entry.count = BitConverter.ToInt32(this.OrderBytes(buffer, 4, 4), 0);
			entry.address = BitConverter.ToInt32(this.OrderBytes(buffer, 8, 4), 0);
			switch (entry.type)
			{
			// Types 1 and 2 take only the first byte of the value field, type 3 a 16-bit value,
			// type 4 a 32-bit value, and other types 0.
			case 1:
			case 2:
				entry.value = (int)buffer[8];
				break;
			case 3:
				entry.value = BitConverter.ToUInt16(this.OrderBytes(buffer, 8, 2), 0);
				break;
			case 4:
				entry.value = BitConverter.ToInt32(this.OrderBytes(buffer, 8, 4), 0);
				break;
			default:
				entry.value = 0;
				break;
			}
			return entry;
		}
		private void AddEntry(TIFDEntry entry)
		{
			if (this.JEntryList != null)
			{
				this.JEntryList.Add(entry);
			}
		}
		private string GetByteOrder(string a)
		{
			string text = a.ToLower();
			string result;
			if (text == "mm")
			{
				result = "mm";
			}
			else if (text == "ii")
			{
				result = "ii";
			}
			else
			{
				result = "unknown";
			}
			return result;
		}
		private byte[] OrderBytes(byte[] a, int b, int c)
		{
			byte[] array = new byte[c];
			Array.Copy(a, b, array, 0, c);
			// Bytes are reversed when the data order differs from the machine's: on a
			// little-endian machine, "MM" bytes 00 00 00 08 become 8.
			if (this.bigEnd == BitConverter.IsLittleEndian)
			{
				Array.Reverse(array, 0, c);
			}
			return array;
		}
		private int ToLength(byte[] a)
		{
			// Always big-endian, as JPEG segment lengths are: bytes 01 02 give 258.
			return ((int)a[0] << 8) | (int)a[1];
		}
		private int HighByteValue(byte[] a)
		{
			// Moves the first byte to the top of an int: 0x12 gives 0x12000000.
			return (int)a[0] << 24;
		}
		private string DescribeSetting(TIFDEntry a)
		{
			string result;
			switch (a.value)
			{
			case 0:
				result = "No Exposure Time";
				break;
			case 1:
				result = "Digital camera Setting";
				break;
			case 2:
				result = "Output Setting";
				break;
			case 3:
				result = "Digital camera and Output Setting";
				break;
			default:
				result = "Unknown";
				break;
			}
			return result;
		}
		private string DescribeImageData(TIFDEntry a)
		{
			string result;
			if (a.value == 0)
			{
				result = "No Image Data";
			}
			else
			{
				result = "Has Image Data";
			}
			return result;
		}
		private string DescribeThumbnailData(TIFDEntry a)
		{
			string result;
			if (a.value == 0)
			{
				result = "No Image Data";
			}
			else
			{
				result = "Has Image Data";
			}
			return result;
		}
		/// <summary>
		/// Maps values 1, 2 and 3 to fixed labels; any other value gives "Unknown".
		/// </summary>
		private string DescribeMode(TIFDEntry a)
		{
			int value = a.value;
			string result;
			if (value != 1)
			{
				if (value != 2)
				{
					if (value != 3)
					{
						result = "Unknown";
					}
					else
					{
						result = "Snap";
					}
				}
				else
				{
					result = "220bw";
				}
			}
			else
			{
				result = "220co";
			}
			return result;
		}
	}
}
