/*
 * Extends tbBaseForm with designer-visible settings for a self-drawn window, such as background,
 * title and watermark images, title font and colours, and flags for drawing a title and icon on a
 * borderless form. Those settings are plain auto properties that only store values. A few wrapper
 * properties pass straight through to the base Form's background and control-box properties, and
 * TitleFont shares its value with tbTitleFont. The class also adds Windows version checks based on
 * Environment.OSVersion, a helper that runs work on the UI thread, and a method that renders the
 * background into a bitmap of the form's size.
 */
using quameVik.CoreFoundation;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
namespace quameVik.Components
{
	public class tbBaseGuiForm : tbBaseForm
	{
		private tbSplitStructure splitStructure;
		private Point iconLocation;
		private Point mouseLocation;
		private bool resizing;
		private bool shown;

		/// <summary>
		/// These user32 imports bind to exact export names, with ExactSpelling, so the ANSI
		/// variants such as SendMessageA and GetWindowLongA are named explicitly instead of being
		/// resolved by suffix.
		/// </summary>
		[DllImport("user32.dll", EntryPoint = "GetSystemMenu", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		private static extern IntPtr GetSystemMenu(IntPtr hWnd, bool revert);

		[DllImport("user32.dll", EntryPoint = "GetCursorPos", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		private static extern bool GetCursorPos(ref Point point);

		[DllImport("user32.dll", EntryPoint = "TrackPopupMenu", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		private static extern int TrackPopupMenu(IntPtr hMenu, uint flags, int x, int y, int reserved, IntPtr hWnd, ref Rectangle rect);

		[DllImport("user32.dll", EntryPoint = "SendMessageA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		private static extern int SendMessage(IntPtr hWnd, int msg, int wParam, int lParam);

		[DllImport("user32.dll", EntryPoint = "GetWindowLongA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		private static extern int GetWindowLong(HandleRef hWnd, int index);

		[DllImport("user32.dll", EntryPoint = "SetWindowLongA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		private static extern IntPtr SetWindowLong(HandleRef hWnd, int index, int value);

		[Description("Title 位置")]
		public Point tbTitleLocation
		{
			get;
			set;
		}

		[Description("是否绘制Title Icon")]
		public bool tbShowTitlemark
		{
			get;
			set;
		}

		[Description("是否绘制水印")]
		public bool tbShowWatermark
		{
			get;
			set;
		}

		[Description("窗体图形背景，支持九宫切割，切割参数使用 tbSplit 指定")]
		public Image tbGuiBackground
		{
			get;
			set;
		}

		[Description("在窗体中绘制的标题水印图")]
		public Image tbGuiTitlemark
		{
			get;
			set;
		}

		[Description("在窗体中绘制的水印图")]
		public Image tbGuiWatermark
		{
			get;
			set;
		}

		[Description("在窗体中绘制的水印图的方向")]
		public ContentAlignment tbGuiWatermarkAlignment
		{
			get;
			set;
		}

		[Description("在窗体中绘制Resize Icon")]
		public Image tbGuiResizemark
		{
			get;
			set;
		}

		[Description("九宫切割参数，用于指定 tbGuiBackground 的绘图方式。WidthLeft，HeightTop，WidthRight，HeightBotttom")]
		public string tbSplit
		{
			get;
			set;
		}

		[Description("Titlemark 的位置坐标（离窗体左上角坐标）")]
		public Point tbGuiTitlemarkLocation
		{
			get;
			set;
		}

		[Description("Watermark 的位置坐标")]
		public Point tbGuiWatermarkLocation
		{
			get;
			set;
		}

		[Description("是否启用自动设置窗体大小")]
		public bool tbAutoSetFormSize
		{
			get;
			set;
		}

		[Description("是否在图形窗体中绘制自己的标题，用于无边框窗体")]
		public bool tbShowTitleOnForm
		{
			get;
			set;
		}

		[Description("是否在图形窗体中绘制自己的icon，用于无边框窗体")]
		public bool tbShowIconOnForm
		{
			get;
			set;
		}

		[Description("自绘窗体标题的字体颜色")]
		public Color tbTitleForeColor
		{
			get;
			set;
		}

		[Description("自绘窗体标题的阴影颜色")]
		public Color tbTitleBackColor
		{
			get;
			set;
		}

		[Description("自绘窗体标题的字体")]
		public Font tbTitleFont
		{
			get;
			set;
		}

		public FunctionKey FunctionMappingKey
		{
			get;
			set;
		}

		/// <summary>背景图（即 BackgroundImage）</summary>
		public System.Drawing.Image BackImage
		{
			get { return this.BackgroundImage; }
			set { this.BackgroundImage = value; }
		}

		/// <summary>背景图的布局（即 BackgroundImageLayout）</summary>
		public System.Windows.Forms.ImageLayout BackImageLayout
		{
			get { return this.BackgroundImageLayout; }
			set { this.BackgroundImageLayout = value; }
		}

		/// <summary>标题字体（即 tbTitleFont）</summary>
		public Font TitleFont
		{
			get { return this.tbTitleFont; }
			set { this.tbTitleFont = value; }
		}

		/// <summary>是否显示窗体的控制按钮（即 ControlBox）</summary>
		public bool ShowControlBox
		{
			get { return this.ControlBox; }
			set { this.ControlBox = value; }
		}

		public bool ShowMenuBar { get; set; }
		public Theme Theme { get; set; }
		public bool ShowBorder { get; set; }

		/// <summary>系统为 Windows 7（6.1）</summary>
		public bool Is7
		{
			// Example: on version 6.1, major is 6 and minor 1 lies in the range 1..1, so this is
			// true. On 6.2 the minor is out of range and it is false.
			get { return IsWindowsVersion(6, 1, 1); }
		}

		/// <summary>系统为 Windows 8 或 8.1（6.2 或 6.3）</summary>
		public bool Is8
		{
			get { return IsWindowsVersion(6, 2, 3); }
		}

		/// <summary>系统为 Windows 7 到 8.1（6.1 到 6.3）</summary>
		public bool Is7to8
		{
			get { return IsWindowsVersion(6, 1, 3); }
		}

		/// <summary>
		/// Matches only the NT platform family with exactly the given major version and a minor
		/// version in the inclusive range minorFrom..minorTo.
		/// </summary>
		private static bool IsWindowsVersion(int major, int minorFrom, int minorTo)
		{
			OperatingSystem os = Environment.OSVersion;
			return os.Platform == PlatformID.Win32NT && os.Version.Major == major
				&& os.Version.Minor >= minorFrom && os.Version.Minor <= minorTo;
		}

		/// <summary>
		/// Runs the action on the form's UI thread: directly when already there, else through
		/// Invoke.
		/// </summary>
		public void InUIThread(Action action)
		{
			// Invoke blocks the calling thread until the action finishes on the UI thread, and any
			// exception from the action is rethrown to the caller.
			if (this.InvokeRequired)
			{
				this.Invoke(action);
			}
			else
			{
				action();
			}
		}

		/// <summary>
		/// The form's background as a bitmap of the form's size: tbGuiBackground (or else
		/// BackgroundImage) stretched over the whole form. Null when neither is set or the form
		/// has no area.
		/// </summary>
		protected Bitmap GetBackgroundImage()
		{
			// tbGuiBackground takes priority, and the base BackgroundImage is used only when it is
			// null.
			Image source = this.tbGuiBackground ?? this.BackgroundImage;
			// The size check comes before construction because new Bitmap with a zero or negative
			// width or height throws ArgumentException.
			if (source == null || this.Width <= 0 || this.Height <= 0)
			{
				return null;
			}
			// The caller receives a new bitmap on every call and owns it, so the caller must
			// dispose it.
			Bitmap bitmap = new Bitmap(this.Width, this.Height);
			// Disposing the Graphics at the end of the using block completes the drawing before
			// the bitmap is returned.
			using (Graphics g = Graphics.FromImage(bitmap))
			{
				// The whole source image is scaled to fill the full form rectangle, whatever its
				// own aspect ratio.
				g.DrawImage(source, new Rectangle(0, 0, this.Width, this.Height));
			}
			return bitmap;
		}
	}
}
