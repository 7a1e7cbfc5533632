/*
 * Panel that can draw a mask with a changing hint text. Turning skShowMask on starts a
 * System.Timers.Timer whose countdown is sized from the total length of the hints. Each tick
 * lowers the countdown by a fixed step and, at set thresholds, switches mCurrentMaskTip. Ticks run
 * off the UI thread, so a repaint is sent back with Invoke, and only when the hint changes.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Timers;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Timer = System.Timers.Timer;

namespace quameVik.CoreModule
{
	public class skPanelEx : skPanel
	{
		private bool fastMode;

		private Color maskBGColor;

		private List<string> lstMaskTip;

		private Color maskTextColor;

		private Font maskTextFont;

		private Rectangle maskRect;

		protected Timer mTimer;

		protected string mCurrentMaskTip;

		protected long mTotalMiliseconds;

		private int textWidth;

		private bool showMask;

		[Description("是否绘制蒙层")]
		public bool skShowMask
		{
			get
			{
				if (base.DesignMode || this.showMask)
				{
					// If Top, Left or Width is 0 the mask is hidden. Otherwise flag holds false,
					// and HasValue returns true, so the mask is shown.
					bool? flag = new bool?((base.Top == 0) | (base.Left == 0) | (base.Width == 0));
					if (flag.GetValueOrDefault())
					{
						return false;
					}
					return flag.HasValue;
				}
				return false;
			}
			set
			{
				// The timer starts or stops only on a real change, but Refresh runs on every set.
				if (this.showMask != value)
				{
					if (value)
					{
						TimerStart();
					}
					else
					{
						TimerStop();
					}
					this.showMask = value;
				}
				Refresh();
			}
		}

		[Description("蒙层背景颜色")]
		public Color skMaskBGColor
		{
			get
			{
				return maskBGColor;
			}
			set
			{
				maskBGColor = value;
				Refresh();
			}
		}

		[Description("蒙层提示语")]
		public List<string> skLstMaskTip
		{
			get
			{
				if (lstMaskTip == null)
				{
					lstMaskTip = new List<string>
					{
						"图标文字默认"
					};
				}
				return lstMaskTip;
			}
			set
			{
				lstMaskTip = value;
			}
		}

		[Description("蒙层提示语颜色")]
		public Color skMaskTextColor
		{
			get
			{
				return maskTextColor;
			}
			set
			{
				maskTextColor = value;
				Refresh();
			}
		}

		[Description("蒙层提示语字体")]
		public Font skMaskTextFont
		{
			get
			{
				// With no font set, every read builds a new 12-point font instead of caching one.
				return maskTextFont ?? new Font("微软雅黑", 12f, FontStyle.Regular);
			}
			set
			{
				maskTextFont = value;
			}
		}

		public skPanelEx()
		{
		}

		public skPanelEx(IContainer container)
		{
			container.Add(this);
		}

		public void TimerStart()
		{
			// Adds up the lengths of all hints. For example, "ab" and "cde" give 5, so fast mode
			// starts at 300 + 5*168 + 10 = 1150 and normal mode at 430 + 5*200 + 10 = 1440.
			long num = 0;
			int num2 = skLstMaskTip.Count - 1;
			for (int i = 0; i <= num2; i++)
			{
				num += skLstMaskTip[i].Length;
			}
			if (this.fastMode)
			{
				mTotalMiliseconds = 300 + num * 168 + 10;
			}
			else
			{
				mTotalMiliseconds = 430 + num * 200 + 10;
			}
			// Each call makes a new timer. With a 1 ms interval, the countdown moves by fixed
			// steps per tick, not by measured time.
			mTimer = new Timer();
			mTimer.Elapsed += OnTimerElapsed;
			mTimer.Interval = 1.0;
			// With AutoReset true, Elapsed keeps firing until Enabled is set to false.
			mTimer.AutoReset = true;
			mTimer.Enabled = true;
		}

		public void TimerStop()
		{
			if (mTimer != null)
			{
				mTimer.Elapsed -= OnTimerElapsed;
				mTimer.Enabled = false;
			}
			Refresh();
		}

		private void OnTimerElapsed(object sender, ElapsedEventArgs e)
		{
			Graphics value = CreateGraphics();
			string text = mCurrentMaskTip;
			SizeF val = value.MeasureString(Text, Font);
			textWidth = Convert.ToInt32(val.Width);
			if (this.fastMode)
			{
				maskRect = new Rectangle(2, 0, textWidth, Height);
				// Fast mode reads hints 0 to 2, so the list needs three entries by the time these
				// thresholds are reached.
				if (mTotalMiliseconds <= 0)
				{
					mCurrentMaskTip = lstMaskTip[2];
					mTimer.Enabled = false;
				}
				else if (mTotalMiliseconds <= 168)
				{
					mCurrentMaskTip = lstMaskTip[1];
					mTotalMiliseconds -= 168;
				}
				else if (mTotalMiliseconds <= 303)
				{
					mCurrentMaskTip = lstMaskTip[0];
					mTotalMiliseconds -= 135;
				}
				else
				{
					mTotalMiliseconds -= 167;
				}
			}
			else
			{
				maskRect = new Rectangle(2, 0, textWidth, Height);
				// Normal mode starting at 440 goes to 351, 262 and then 173. At 173 hint 0 is
				// shown and the value drops to -27. On the next tick hint 1 is shown and the timer
				// is disabled.
				if (mTotalMiliseconds <= 0)
				{
					mCurrentMaskTip = lstMaskTip[1];
					mTimer.Enabled = false;
				}
				else if (mTotalMiliseconds <= 200)
				{
					mCurrentMaskTip = lstMaskTip[0];
					mTotalMiliseconds -= 200;
				}
				else
				{
					mTotalMiliseconds -= 89;
				}
			}
			// Compares the old and new hint as binary strings. Only a change triggers
			// Invalidate(true) on the UI thread, which also repaints child controls.
			if (!StringType.StrCmp(text, mCurrentMaskTip, false).Equals(0))
			{
				Invoke(new EventHandler(OnInvalidate), this, EventArgs.Empty);
			}
		}

		private void OnInvalidate(object sender, EventArgs e)
		{
			Invalidate(true);
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
		}

		protected override void OnMouseLeave(EventArgs e)
		{
			Refresh();
			base.OnMouseLeave(e);
		}

		protected override void OnMouseEnter(EventArgs e)
		{
			base.OnMouseEnter(e);
			Refresh();
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);
		}
	}
}
