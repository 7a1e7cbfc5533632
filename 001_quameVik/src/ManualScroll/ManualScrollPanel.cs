/*
 * Panel that scrolls an enclosing panel's vertical scrollbar on the mouse wheel, and rewrites one
 * incoming message before default handling.
 */
using System;
using System.Windows.Forms;

namespace ManualScroll
{
	public class ManualScrollPanel : Panel
	{
		public ManualScrollPanel()
		{
		}

		protected override void OnMouseWheel(MouseEventArgs e)
		{
			// The scroll target is the parent if it is a TableLayoutPanel, otherwise the
			// grandparent.
			Panel panel = (Panel)((!(base.Parent is TableLayoutPanel)) ? base.Parent.Parent : base.Parent);
			VScrollProperties vScroll = panel.VerticalScroll;
			if (e.Delta > 0)
			{
				// A positive Delta scrolls up. Both branches clamp at Minimum or Maximum instead
				// of going past them.
				int num = GetScrollAmount(ScrollEventType.First);
				if (vScroll.Value >= num)
				{
					vScroll.Value -= num;
				}
				else
				{
					vScroll.Value = vScroll.Minimum;
				}
			}
			else
			{
				int num = GetScrollAmount(ScrollEventType.Last);
				if (vScroll.Value + num <= vScroll.Maximum)
				{
					vScroll.Value += num;
				}
				else
				{
					vScroll.Value = vScroll.Maximum;
				}
			}
			panel.PerformLayout();
		}

		private int GetScrollAmount(ScrollEventType type)
		{
			// Sends the message through this control's own WndProc and reads back the low 16 bits
			// of WParam. Only message 276 is rewritten, so if base handling leaves WParam as sent,
			// the step is the ScrollEventType value: 6 up and 7 down.
			Message msg = Message.Create(base.Handle, 277, new IntPtr((int)type), IntPtr.Zero);
			WndProc(ref msg);
			return (int)ToScrollEventType(msg.WParam);
		}

		private ScrollEventType ToScrollEventType(IntPtr value)
		{
			return (ScrollEventType)ApplyMask(value.ToInt32(), 65535);
		}

		protected override void WndProc(ref Message msg)
		{
			if (base.IsHandleCreated)
			{
				int nMsg = msg.Msg;
				if (nMsg == 276)
				{
					int wParam = msg.WParam.ToInt32();
					// A 276 message whose WParam is 0 becomes 277, with LParam set to
					// ScrollEventType.Last. Any other value keeps its original message and LParam.
					if (ApplyMask(wParam, 65535) == 0)
					{
						IntPtr lParam = msg.LParam;
						int num = wParam;
						if (num == 0)
						{
							nMsg = 277;
							lParam = MakeParam(GetBottomCode(num), 0);
						}
						else if (num == 1)
						{
							nMsg = 277;
							lParam = MakeParam(GetTopCode(num), 0);
						}
						msg.Msg = nMsg;
						msg.LParam = lParam;
					}
				}
			}
			base.WndProc(ref msg);
		}

		private static int ApplyMask(int value, int mask)
		{
			return value & mask;
		}

		private static IntPtr MakeParam(int low, int high)
		{
			// The high argument is ignored, so the result is just low.
			return new IntPtr(low);
		}

		private static int GetBottomCode(int value)
		{
			return (int)ScrollEventType.Last;
		}

		private static int GetTopCode(int value)
		{
			return (int)ScrollEventType.First;
		}
	}
}
