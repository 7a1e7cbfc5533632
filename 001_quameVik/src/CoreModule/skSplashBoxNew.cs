/*
 * Shows a borderless, topmost message box drawn as a per-pixel-alpha image, optionally tied to an
 * owner control, and closes it after a timeout or on request. Every public Show overload funnels
 * into ShowSplash. ShowSplash moves itself onto the owner's UI thread, measures the text, sizes
 * and places the box, renders its image, and shows it without taking focus. A static dictionary
 * keeps at most one box per owner control, so Hide can find and close it. When auto-close is on, a
 * timer calls Stop, and Stop posts BeforeWindowClose back to the UI thread, which closes the box
 * directly or through Hide.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Threading;
using System.Timers;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
	public class skSplashBoxNew : skTransparentForm
	{
		/// <summary>
		/// The owner control. It is the key under which the box is stored in mSplashBoxes, and it
		/// decides whether BeforeWindowClose closes through Hide.
		/// </summary>
		private Control mSuperView;

		/// <summary>
		/// Display time in seconds. The constructor sets it to 3.
		/// </summary>
		protected double mShowTime;

		protected bool mAutoClose;

		/// <summary>
		/// A System.Timers.Timer raises Elapsed on a thread-pool thread, which is why Stop marshals
		/// the close back with BeginInvoke.
		/// </summary>
		protected System.Timers.Timer mTimer;

		/// <summary>
		/// Shared by all boxes. Only boxes with a non-null owner are added, so a box without an
		/// owner can close only through its timer.
		/// </summary>
		private static Dictionary<Control, skSplashBoxNew> mSplashBoxes;

		[DllImport("user32.dll", CallingConvention = CallingConvention.StdCall, CharSet = CharSet.Auto, EntryPoint = "ShowWindow", ExactSpelling = true, PreserveSig = true, SetLastError = false)]
		private static extern bool ShowWindow(HandleRef hWnd, int nCmdShow);

		public Control SuperView
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mSuperView;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.mSuperView = value;
			}
		}

		public double skShowTime
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mShowTime;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// A positive time switches auto-close on, which (re)starts the timer. A value of 0
				// or less leaves auto-close as it was, so a box that never had a timer stays until
				// Hide is called.
				this.mShowTime = value;
				double num = this.mShowTime;
				if (num > 0)
				{
					this.skAutClose = true;
				}
			}
		}

		public bool skAutClose
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mAutoClose;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.mAutoClose = value;
				if (!value)
				{
					if (this.mTimer != null)
					{
						this.mTimer.Close();
					}
				}
				else
				{
					if (this.mTimer == null)
					{
						this.mTimer = new System.Timers.Timer();
						// The timer is created once and reused, so the handler is attached only
						// once.
						this.mTimer.Elapsed += new ElapsedEventHandler(this.OnTimerElapsed);
					}
					System.Timers.Timer timer = this.mTimer;
					double num = this.mShowTime;
					// Converts seconds to milliseconds. For example, 3 becomes 3000 ms.
					timer.Interval = num * 1000;
					this.mTimer.Start();
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnTimerElapsed(object sender, ElapsedEventArgs e)
		{
			// Elapsed repeats by default, so the timer is stopped first to keep it from firing
			// again while the close is pending.
			this.mTimer.Stop();
			this.Stop();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skSplashBoxNew()
		{
			this.mShowTime = 3;
			this.FormBorderStyle = FormBorderStyle.None;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void Stop()
		{
			// BeginInvoke needs a window handle. Without one, nothing is scheduled and the box is
			// not closed here.
			if (this.IsHandleCreated)
			{
				if (this.mTimer != null)
				{
					this.mTimer.Stop();
					this.mTimer.Dispose();
				}
				// Queues the close on the box's own UI thread, because this may be running on the
				// timer's thread.
				ThreadStart method = new ThreadStart(this.BeforeWindowClose);
				Delegate @delegate = method;
				this.BeginInvoke(@delegate);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void BeforeWindowClose()
		{
			Control superView = this.SuperView;
			if (superView == null)
			{
				this.Close();
				return;
			}
			// Going through Hide also removes the dictionary entry for the owner.
			skSplashBoxNew.Hide(superView);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnClosing(CancelEventArgs e)
		{
			// The image built by CreateSplashImage is owned by the box and is released when it
			// closes.
			if (this.TransparentImage != null)
			{
				this.TransparentImage.Dispose();
				this.TransparentImage = null;
			}
			base.OnClosing(e);
		}

		/// <summary>
		/// Chooses the box's screen position. A non-empty posOnScreen wins; otherwise the box is
		/// placed around the parent by alignment; with no parent it is centred by the primary
		/// screen's working-area size. A posOnScreen of (0,0) counts as empty and falls through.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void InitLoaction(Control parent, Point parentOffset, Point posOnScreen, skImageAlignment align)
		{
			Point point = Point.Empty;
			if (!posOnScreen.IsEmpty)
			{
				point = posOnScreen;
			}
			else if (parent != null)
			{
				// Each aligned case puts the box just outside an edge of the parent. For example,
				// Top centres it horizontally with its bottom on the parent's top edge. Only the
				// default case uses parentOffset.
				switch (align)
				{
				case skImageAlignment.Top:
					point = parent.PointToScreen(new Point((parent.Width - this.Width) / 2, -this.Height));
					break;
				case skImageAlignment.TopLeft:
					point = parent.PointToScreen(new Point(-this.Width, -this.Height));
					break;
				case skImageAlignment.TopRight:
					point = parent.PointToScreen(new Point(parent.Width, -this.Height));
					break;
				case skImageAlignment.Left:
					point = parent.PointToScreen(new Point(-this.Width, (parent.Height - this.Height) / 2));
					break;
				case skImageAlignment.Bottom:
					point = parent.PointToScreen(new Point((parent.Width - this.Width) / 2, parent.Height));
					break;
				case skImageAlignment.BottomLeft:
					point = parent.PointToScreen(new Point(0, parent.Height));
					break;
				case skImageAlignment.BottomRight:
					point = parent.PointToScreen(new Point(parent.Width, parent.Height));
					break;
				case skImageAlignment.Right:
					point = parent.PointToScreen(new Point(parent.Width, (parent.Height - this.Height) / 2));
					break;
				default:
				{
					// Centres over the parent and then shifts by the offset. For example, a
					// 400x300 parent, a 200x50 box and offset (0,0) give client point (100,125),
					// which is then converted to screen coordinates.
					int num5 = parentOffset.X + (parent.Width - this.Width) / 2;
					int num6 = parentOffset.Y + (parent.Height - this.Height) / 2;
					point = parent.PointToScreen(new Point(num5, num6));
					break;
				}
				}
			}
			else
			{
				Rectangle workingArea = Screen.PrimaryScreen.WorkingArea;
				Size size = workingArea.Size;
				// For example, a working area of 1920x1040 and a 220x50 box give (850,495).
				point = new Point((size.Width - this.Width) / 2, (size.Height - this.Height) / 2);
			}
			this.Location = point;
		}

		/// <summary>
		/// Builds and shows a box. The steps must run in this order: the size is needed to place
		/// the box, and the location and image are needed before the layered bitmap is pushed. Any
		/// exception is logged and swallowed.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void ShowSplash(string msg, Control supperView, Point superViewOffset, Point posOnScreen, double showTime = 3, skImageAlignment align = skImageAlignment.None, int maxWidth = -1, skSplashInfo info = null)
		{
			try
			{
				int marginLeft = 0;
				int marginTop = 0;
				int marginRight = 0;
				int marginBottom = 0;
				if (supperView == null)
				{
					supperView = MyForm.GetMainForm(string.Empty, false);
				}
				// Reposts the same arguments to the owner's UI thread and returns at once. The box
				// is then created by that asynchronous call.
				if (supperView != null && supperView.InvokeRequired)
				{
					ShowSplashHandler method = new ShowSplashHandler(skSplashBoxNew.ShowSplash);
					Delegate @delegate = method;
					object[] array = new object[] { msg, supperView, superViewOffset, posOnScreen, showTime, align, maxWidth, info };
					supperView.BeginInvoke(@delegate, array);
				}
				else
				{
					skSplashBoxNew splashBox = new skSplashBoxNew();
					// An empty message is replaced by a default text. The overloads that take an
					// skSplashInfo pass an empty message, so this default also overwrites
					// info.skText further down.
					if (string.IsNullOrEmpty(msg))
					{
						msg = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(570658);
					}
					if (info == null)
					{
						// The default look uses 10/5 padding and split values and a resource
						// background image, with plain black when that image cannot be loaded.
						info = new skSplashInfo();
						info.Padding = new Padding(10, 5, 10, 5);
						info.skSplit = new skSplit(10, 5, 10, 5);
						string text = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(570728);
						RotateFlipType none = RotateFlipType.RotateNoneFlipNone;
						info.skBackgroundImage = MyResource.GetImage(text, none, false);
						if (info.skBackgroundImage == null)
						{
							info.skBackgroundColor = Color.Black;
						}
					}
					if (!string.IsNullOrEmpty(msg))
					{
						info.skText = msg;
					}
					// Positive ShowTime and MaxWidth values on the info override the arguments.
					if (info.ShowTime > 0)
					{
						showTime = (double)info.ShowTime;
					}
					if (info.MaxWidth > 0)
					{
						maxWidth = info.MaxWidth;
					}
					int labelWidth = maxWidth;
					// Without an explicit width, the text wraps to the owner's width, minus 100
					// for a Form, with a floor of 300. For example, a 350-wide form gives 250,
					// which is raised to 300; an 800-wide form gives 700.
					if (labelWidth <= 0 && supperView != null)
					{
						labelWidth = supperView.Width;
						if (supperView is Form)
						{
							labelWidth -= 100;
						}
						if (labelWidth < 300)
						{
							labelWidth = 300;
						}
					}
					// The 10000-pixel height leaves room for wrapped text, so the call measures
					// the full text height rather than clipping it.
					Rectangle rectangle = new Rectangle(marginLeft + info.Padding.Left, marginTop + info.Padding.Top, labelWidth, 10000);
					Graphics graphics = splashBox.CreateGraphics();
					List<object> list = skGuiHelper.DrawLabel(graphics, info.skText, rectangle, info.skTextColor, info.skTextFont, info.skTextAlign, Padding.Empty, info.LineSpacing, info.IsWordWrap, null, -1);
					// The code reads element 0 of DrawLabel's result as the text height and
					// element 2 as the text width.
					int textHeight = (int)list[0];
					int textWidth = (int)list[2];
					Size size = new Size(textWidth, textHeight);
					graphics.Dispose();
					// The box is the text size plus padding. For example, 200x40 text with the
					// default padding gives 220x50. The margins are all zero here.
					Size size2 = new Size(info.Padding.Horizontal + size.Width, info.Padding.Vertical + size.Height);
					splashBox.Size = new Size(marginRight + marginLeft + size2.Width, marginTop + marginBottom + size2.Height);
					splashBox.StartPosition = FormStartPosition.Manual;
					splashBox.ShowInTaskbar = false;
					splashBox.TopMost = true;
					splashBox.skShowTime = showTime;
					splashBox.SuperView = supperView;
					// A box without an owner is never stored in mSplashBoxes, so it is forced to a
					// 3-second auto-close.
					if (supperView == null && showTime <= 0)
					{
						splashBox.skShowTime = 3.0;
					}
					splashBox.InitLoaction(supperView, superViewOffset, posOnScreen, align);
					Rectangle rectangle2 = new Rectangle(marginLeft + info.Padding.Left, marginTop + info.Padding.Top, size.Width, size.Height);
					// TransparentImage must be set before SetPngBackground, which returns early
					// when it is null and also pushes the bitmap to the window's current Left/Top.
					splashBox.TransparentImage = skSplashBoxNew.CreateSplashImage(splashBox.Size, rectangle2, info, skMouseState.MouseLeave);
					splashBox.SetPngBackground((GraphicsPath)null, null);
					// Closes any earlier box for the same owner, so that owner keeps only one
					// entry.
					skSplashBoxNew.Hide(supperView);
					skSplashBoxNew.ShowNoActivate(splashBox);
					if (supperView != null)
					{
						skSplashBoxNew.mSplashBoxes[supperView] = splashBox;
					}
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex.ToString(), qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(570684));
			}
		}

		/// <summary>
		/// Renders the box into a new bitmap, which uses 32bpp ARGB as PerPixelAlphaBlend requires.
		/// The background colour goes down first, then the stretched background image, then the
		/// text inside rect. The caller owns the returned bitmap.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private static Image CreateSplashImage(Size size, Rectangle rect, skSplashInfo info, skMouseState mouseState)
		{
			Bitmap bitmap = new Bitmap(size.Width, size.Height);
			Graphics graphics = Graphics.FromImage(bitmap);
			try
			{
				graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
				graphics.SmoothingMode = SmoothingMode.AntiAlias;
				graphics.TextRenderingHint = TextRenderingHint.AntiAlias;
				// With Color.Empty the bitmap is not cleared and stays fully transparent wherever
				// nothing else is drawn.
				if (info.skBackgroundColor != Color.Empty)
				{
					graphics.Clear(info.skBackgroundColor);
				}
				if (info.skBackgroundImage != null)
				{
					Rectangle rectangle = new Rectangle(Point.Empty, size);
					skGuiHelper.DrawImage(graphics, rectangle, info.skSplit, info.skBackgroundImage, true, mouseState, info.skBackgroundImageState, skImageLayout.Horizontal, false);
				}
				if (!string.IsNullOrEmpty(info.skText))
				{
					skGuiHelper.DrawLabel(graphics, info.skText, rect, info.skTextColor, info.skTextFont, info.skTextAlign, Padding.Empty, info.LineSpacing, info.IsWordWrap, null, -1);
				}
			}
			finally
			{
				if (graphics != null)
				{
					((IDisposable)graphics).Dispose();
				}
			}
			return bitmap;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static void ShowNoActivate(Form frm)
		{
			// Marshals to the form's UI thread when needed, because the handle must be used on its
			// owning thread.
			if (frm.InvokeRequired)
			{
				ShowFormHandler method = new ShowFormHandler(skSplashBoxNew.ShowNoActivate);
				Delegate @delegate = method;
				object[] array = new object[] { frm };
				frm.BeginInvoke(@delegate, array);
			}
			else
			{
				HandleRef handleRef = new HandleRef(frm, frm.Handle);
				// Command 4 is SW_SHOWNOACTIVATE, which shows the window without taking focus from
				// the current window. The HandleRef keeps frm alive during the native call.
				skSplashBoxNew.ShowWindow(handleRef, 4);
			}
		}

		private delegate void ShowFormHandler(Form frm);

		private delegate void ShowSplashHandler(string msg, Control supperView, Point superViewOffset, Point posOnScreen, double showTime = 3, skImageAlignment align = skImageAlignment.None, int maxWidth = -1, skSplashInfo info = null);

		/// <summary>
		/// Each Show overload only fills in defaults and calls ShowSplash. For example, this one
		/// passes no owner, so ShowSplash falls back to MyForm.GetMainForm.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Show(string msg, Point posOnScreen, double showTime = 3, int maxWidth = -1)
		{
			skSplashBoxNew.ShowSplash(msg, null, Point.Empty, posOnScreen, showTime, skImageAlignment.None, maxWidth, null);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Show(string msg, Control superView, double showTime = 3, int maxWidth = -1)
		{
			skSplashBoxNew.ShowSplash(msg, superView, Point.Empty, Point.Empty, showTime, skImageAlignment.None, maxWidth, null);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Show(string msg, Control superView, Point superViewOffset, double showTime = 3, int maxWidth = -1, skSplashInfo info = null)
		{
			skSplashBoxNew.ShowSplash(msg, superView, superViewOffset, Point.Empty, showTime, skImageAlignment.None, maxWidth, info);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Show(string msg, Control superView, Point superViewOffset, double showTime = 3, skImageAlignment align = skImageAlignment.None, int maxWidth = -1, skSplashInfo info = null)
		{
			skSplashBoxNew.ShowSplash(msg, superView, superViewOffset, Point.Empty, showTime, align, maxWidth, info);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Show(skSplashInfo info, Control superView, Point superViewOffset, double showTime = 3, int maxWidth = -1)
		{
			skSplashBoxNew.ShowSplash(string.Empty, superView, superViewOffset, Point.Empty, showTime, skImageAlignment.None, maxWidth, info);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Show(string msg, Control superView, Point superViewOffset, Point posOnScreen, double showTime = 3, int maxWidth = -1, skSplashInfo info = null)
		{
			skSplashBoxNew.ShowSplash(msg, superView, superViewOffset, posOnScreen, showTime, skImageAlignment.None, maxWidth, info);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Show(skSplashInfo info, Control superView, Point superViewOffset, Point posOnScreen, double showTime = 3, int maxWidth = -1)
		{
			skSplashBoxNew.ShowSplash(string.Empty, superView, superViewOffset, posOnScreen, showTime, skImageAlignment.None, maxWidth, info);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void Hide(Control superView)
		{
			try
			{
				if (superView != null)
				{
					if (skSplashBoxNew.mSplashBoxes.ContainsKey(superView))
					{
						skSplashBoxNew splashBox = skSplashBoxNew.mSplashBoxes[superView];
						// The entry is removed before closing, so Stop and BeforeWindowClose on
						// this box no longer find it in the dictionary.
						skSplashBoxNew.mSplashBoxes.Remove(superView);
						splashBox.Stop();
						splashBox.Close();
						splashBox.Dispose();
					}
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex, qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(570760));
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		static skSplashBoxNew()
		{
			// The dictionary is created once for the type, before any Show or Hide call uses it.
			skSplashBoxNew.mSplashBoxes = new Dictionary<Control, skSplashBoxNew>();
		}
	}
}
