/*
 * Serializes an icon image in BMP form: the header first, then the palette copied as raw bytes,
 * then the XOR and AND bitmaps. GetImageFormat identifies the encoder as BMP.
 */
using System.IO;
using System.Runtime.InteropServices;
using System.Drawing.IconLib;
using XHjbia9eDOiFcTtBPqm;
using pjsxWBE2UUYYrLUlI7a;

namespace System.Drawing.IconLib.EncodingFormats
{
	[Author("Doe, Jordan")]
	internal class BmpEncoder : ImageEncoder
	{
		public BmpEncoder()
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
		}

		/// <summary>
		/// Writes ColorsInPalette() entries of mColors as raw bytes, then mXOR, then
		/// mAND, in that order.
		/// </summary>
		public unsafe override void Write(System.IO.Stream stream)
		{
			mHeader.Write(stream);
			byte[] array;
			// The buffer holds exactly ColorsInPalette() palette structs, so any extra entries in
			// mColors are not written.
			array = new byte[ColorsInPalette() * sizeof(AnSW4MEoJan2rAyCKcR.RGBQUAD)];
			// Pinning stops the garbage collector from moving mColors while Marshal.Copy reads
			// from its address.
			GCHandle gCHandle = GCHandle.Alloc(mColors, GCHandleType.Pinned);
			Marshal.Copy(gCHandle.AddrOfPinnedObject(), array, 0, array.Length);
			gCHandle.Free();
			stream.Write(array, 0, array.Length);
			stream.Write(mXOR, 0, mXOR.Length);
			stream.Write(mAND, 0, mAND.Length);
		}

		public override IconImageFormat GetImageFormat()
		{
			return System.Drawing.IconLib.IconImageFormat.BMP;
		}
	}
}
