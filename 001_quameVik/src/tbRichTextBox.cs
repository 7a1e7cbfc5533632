/*
 * A RichTextBox that adds nested update batching and paragraph line spacing. BeginUpdate and
 * EndUpdate share one counter, so only the outermost pair suspends layout and then resumes and
 * repaints it. SetLineSpace works through Win32 messages: it reads the current paragraph format
 * into a PARAFORMAT2, replaces the line spacing and writes the format back.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace quameVik
{
    namespace Components
    {
        public class tbRichTextBox : RichTextBox
        {
            [DllImport("user32", CharSet = CharSet.Auto)]
            private static extern IntPtr SendMessage(HandleRef hWnd, int msg, int wParam, ref PARAFORMAT2 pf);


            /// <summary>
            /// Sequential layout makes this struct match the native PARAFORMAT2 field by field, so
            /// a change to field order or types changes what the control reads. rgxTabs is
            /// marshalled inline as exactly 32 ints.
            /// </summary>
            [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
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

            /// <summary>
            /// Depth of open BeginUpdate calls; zero means no batch is active.
            /// </summary>
            private int mUpdateCount;

            /// <summary>
            /// Starts a batch of changes: layout and painting wait until the matching EndUpdate.
            /// Calls may nest.
            /// </summary>
            public void BeginUpdate()
            {
                // The post-increment tests the old value, so after two BeginUpdate calls the count
                // is 2 but SuspendLayout has run once.
                if (mUpdateCount++ == 0)
                {
                    this.SuspendLayout();
                }
            }

            /// <summary>
            /// Ends a batch begun by BeginUpdate; the last one lays out and repaints the box.
            /// </summary>
            public void EndUpdate()
            {
                // The first check keeps an extra EndUpdate from pushing the count below zero.
                if (mUpdateCount > 0 && --mUpdateCount == 0)
                {
                    this.ResumeLayout();
                    this.Invalidate();
                }
            }

            public void SetLineSpace(int dyLineSpacing)
            {
                //EM_GETPARAFORMAT msdn.microsoft.com/zh-cn/library/bb774243(v=VS.85).aspx
                const int EM_GETPARAFORMAT = 1085;
                //EM_SETPARAFORMAT msdn.microsoft.com/zh-cn/library/bb774251(v=VS.85).aspx
                const int EM_SETPARAFORMAT = 1095;
                //PFM_LINESPACING msdn.microsoft.com/zh-cn/library/bb787942(v=VS.85).aspx
                const int PFM_LINESPACING = 256;

                PARAFORMAT2 fmt = new PARAFORMAT2();
                // The control reads cbSize to know which structure it was given, so it must be the
                // marshalled size.
                fmt.cbSize = Marshal.SizeOf(fmt);
                fmt.dwMask = PFM_LINESPACING;

                // The GET step fills fmt with the current paragraph format of the selection.
                // bLineSpacingRule, which decides how dyLineSpacing is read, therefore keeps its
                // current value.
                IntPtr lRes = SendMessage(new HandleRef(this, this.Handle), EM_GETPARAFORMAT, 0, ref fmt);
                fmt.dyLineSpacing = dyLineSpacing;
                lRes = SendMessage(new HandleRef(this, this.Handle), EM_SETPARAFORMAT, 0, ref fmt);
            }
        }
    }
}
