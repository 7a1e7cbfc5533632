/*
 * Adds a line-spacing setter to the rich text box by filling a PARAFORMAT2 structure and passing
 * it by reference to the control's own window through the user32 SendMessage import.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace quameVik.CoreModule;

public class skRichTextBox : RichTextBox
{
	private struct PARAFORMAT2
	{
		public int cbSize;

		public uint dwMask;

		public short wNumbering;

		public short wReserved;

		public int dxStartIndent;

		public int dxRightIndent;

		public int dxOffset;

		public short wAlignment;

		public short cTabCount;

		/// <summary>
		/// Marshalled inline as a fixed block of 32 ints, so the structure's native size counts all
		/// 32 slots.
		/// </summary>
		[MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)]
		public int[] rgxTabs;

		public int dySpaceBefore;

		public int dySpaceAfter;

		public int dyLineSpacing;

		public short sStyle;

		public byte bLineSpacingRule;

		public byte bOutlineLevel;

		public short wShadingWeight;

		public short wShadingStyle;

		public short wNumberingStart;

		public short wNumberingStyle;

		public short wNumberingTab;

		public short wBorderSpace;

		public short wBorderWidth;

		public short wBorders;
	}

	[DllImport("user32", EntryPoint = "SendMessage", CharSet = CharSet.Auto)]
	private static extern IntPtr SendMessage(HandleRef hWnd, int msg, int wParam, ref PARAFORMAT2 lParam);

	[MethodImpl(MethodImplOptions.NoInlining)]
	public void SetLineSpace(int dyLineSpacing)
	{
		// Starting from default zeroes every field, so only cbSize, the mask and the spacing
		// fields set below carry values.
		var paraFormat = default(PARAFORMAT2);
		paraFormat.cbSize = Marshal.SizeOf<PARAFORMAT2>(paraFormat);
		paraFormat.bLineSpacingRule = 4;
		// Line spacing is taken in points and stored in twips; 1 point is 20 twips, so the factor
		// 20 converts points to twips, e.g. 10 becomes 200.
		paraFormat.dyLineSpacing = dyLineSpacing * 20;
		paraFormat.dwMask = 256u;
		// Any exception from the native call is swallowed and its return value is ignored, so a
		// failure goes unreported.
		try
		{
			// Reading Handle creates the control's window first if it does not exist yet.
			SendMessage(new HandleRef(this, Handle), 1095, 0, ref paraFormat);
		}
		catch
		{
		}
	}
}
