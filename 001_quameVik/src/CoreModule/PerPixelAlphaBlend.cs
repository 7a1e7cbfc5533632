/*
 * Pushes a 32-bit ARGB bitmap onto a layered window with the Win32 UpdateLayeredWindow call, so
 * each pixel's alpha decides how much of the window shows. The first overload forwards with full
 * opacity 255. The second copies the bitmap into a GDI bitmap, selects it into a memory DC
 * compatible with the screen, and releases the screen DC, GDI bitmap and memory DC in its finally
 * block.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.CompilerServices;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
	public static class PerPixelAlphaBlend
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void SetBitmap(Bitmap bitmap, int left, int top, IntPtr handle)
		{
			PerPixelAlphaBlend.SetBitmap(bitmap, (byte)255, left, top, handle);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void SetBitmap(Bitmap bitmap, byte opacity, int left, int top, IntPtr handle)
		{
			// Per-pixel blending needs an alpha channel, so any other pixel format is rejected
			// before a GDI handle is taken.
			if (bitmap.PixelFormat != PixelFormat.Format32bppArgb)
			{
				throw new ApplicationException(qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(570876));
			}
			IntPtr screenDc = NativeMethods.GetDC(IntPtr.Zero);
			IntPtr memDc = NativeMethods.CreateCompatibleDC(screenDc);
			IntPtr hBitmap = IntPtr.Zero;
			IntPtr oldBitmap = IntPtr.Zero;
			try
			{
				// The GDI bitmap handle is owned here and deleted in the finally block. The
				// background colour ARGB 0 is fully transparent.
				hBitmap = bitmap.GetHbitmap(Color.FromArgb(0));
				oldBitmap = NativeMethods.SelectObject(memDc, hBitmap);
				NativeMethods.SIZE size = new NativeMethods.SIZE(bitmap.Width, bitmap.Height);
				NativeMethods.POINT sourcePoint = new NativeMethods.POINT(0, 0);
				NativeMethods.POINT topPos = new NativeMethods.POINT(left, top);
				NativeMethods.BLENDFUNCTION blend = default(NativeMethods.BLENDFUNCTION);
				blend.BlendOp = 0;
				blend.BlendFlags = 0;
				// SourceConstantAlpha scales the whole window on top of the per-pixel alpha. For
				// example, 128 roughly halves every pixel's opacity.
				blend.SourceConstantAlpha = opacity;
				// BlendOp 0 is AC_SRC_OVER and AlphaFormat 1 is AC_SRC_ALPHA, which makes the
				// blend read each source pixel's alpha.
				blend.AlphaFormat = 1;
				// Flag 2 is ULW_ALPHA, which uses the blend function. The window moves to topPos
				// and takes the bitmap's size.
				NativeMethods.UpdateLayeredWindow(handle, screenDc, ref topPos, ref size, memDc, ref sourcePoint, 0, ref blend, 2);
			}
			finally
			{
				NativeMethods.ReleaseDC(IntPtr.Zero, screenDc);
				if (hBitmap != IntPtr.Zero)
				{
					// The previous bitmap is put back first because GDI should not delete a bitmap
					// that is still selected into a DC.
					NativeMethods.SelectObject(memDc, oldBitmap);
					NativeMethods.DeleteObject(hBitmap);
				}
				NativeMethods.DeleteDC(memDc);
			}
		}
	}
}
