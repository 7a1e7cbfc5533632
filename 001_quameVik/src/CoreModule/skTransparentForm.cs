/*
 * Provides a borderless form created as a layered window, whose content comes from a bitmap with
 * per-pixel alpha rather than normal WinForms painting. Each SetPngBackground overload stretches
 * TransparentImage over the form's size using TransparentImageSplit. One overload can add a filled
 * path and the other four corner arcs, and both then hand the result to PerPixelAlphaBlend at the
 * form's current position. Both do nothing in design mode, at zero width or height, or without an
 * image, and both log rather than throw on failure.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.CoreModule
{
	public partial class skTransparentForm : Form
	{
		/// <summary>
		/// Passed to skGuiHelper.DrawImage with the image. The parameterless constructor sets it to
		/// skSplit.Empty.
		/// </summary>
		private skSplit mTransparentImageSplit;

		/// <summary>
		/// This class does not dispose it. skSplashBoxNew disposes it in OnClosing.
		/// </summary>
		private Image mTransparentImage;

		private IContainer components;

		public skSplit TransparentImageSplit
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mTransparentImageSplit;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.mTransparentImageSplit = value;
			}
		}

		public Image TransparentImage
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.mTransparentImage;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.mTransparentImage = value;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTransparentForm() : this(null, skSplit.Empty)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public skTransparentForm(Image backImage, skSplit imageSplit)
		{
			this.TransparentImage = backImage;
			this.TransparentImageSplit = imageSplit;
			// A layered window shows only the pushed bitmap, so the form has no border and stays
			// out of the taskbar.
			this.FormBorderStyle = FormBorderStyle.None;
			this.ShowInTaskbar = false;
			this.InitializeComponent();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void SetPngBackground(GraphicsPath graphicsPath = null, Brush color = null)
		{
			try
			{
				if (this.DesignMode)
				{
					return;
				}
				if (this.Width == 0 || this.Height == 0 || this.TransparentImage == null)
				{
					return;
				}
				Bitmap bitmap = new Bitmap(this.Width, this.Height);
				try
				{
					Graphics graphics = Graphics.FromImage(bitmap);
					try
					{
						graphics.CompositingQuality = CompositingQuality.HighQuality;
						graphics.SmoothingMode = SmoothingMode.HighQuality;
						graphics.InterpolationMode = InterpolationMode.HighQualityBilinear;
						Rectangle rect = new Rectangle(0, 0, this.Width, this.Height);
						skGuiHelper.DrawImage(graphics, rect, this.TransparentImageSplit, this.TransparentImage, true, skMouseState.MouseLeave, skImageState.OneState, skImageLayout.Horizontal, false);
						if (graphicsPath != null)
						{
							Pen pen = new Pen(color, 1f);
							graphics.DrawPath(pen, graphicsPath);
							graphics.FillPath(color, graphicsPath);
						}
					}
					finally
					{
						if (graphics != null)
						{
							((IDisposable)graphics).Dispose();
						}
					}
					// Needs the window handle, which base.Handle creates if it does not exist yet.
					PerPixelAlphaBlend.SetBitmap(bitmap, this.Left, this.Top, base.Handle);
				}
				finally
				{
					if (bitmap != null)
					{
						((IDisposable)bitmap).Dispose();
					}
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex, qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(570802));
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void SetPngBackground(skBorderRadius borderRadius, Padding transparentImagePadding, Brush topLeftColor, Brush topRightColor, Brush bottomLeftColor, Brush bottomRightColor)
		{
			try
			{
				if (this.DesignMode)
				{
					return;
				}
				if (this.Width == 0 || this.Height == 0 || this.TransparentImage == null)
				{
					return;
				}
				Bitmap bitmap = new Bitmap(this.Width, this.Height);
				try
				{
					Graphics graphics = Graphics.FromImage(bitmap);
					try
					{
						graphics.CompositingQuality = CompositingQuality.HighQuality;
						graphics.SmoothingMode = SmoothingMode.HighQuality;
						graphics.InterpolationMode = InterpolationMode.HighQualityBilinear;
						Rectangle rect = new Rectangle(0, 0, this.Width, this.Height);
						skGuiHelper.DrawImage(graphics, rect, this.TransparentImageSplit, this.TransparentImage, true, skMouseState.MouseLeave, skImageState.OneState, skImageLayout.Horizontal, false);
						GraphicsPath graphicsPath = new GraphicsPath();
						RectangleF rectangleF = new RectangleF((float)transparentImagePadding.Left, (float)transparentImagePadding.Top, (float)(borderRadius.TopLeft * 2), (float)(borderRadius.TopLeft * 2));
						graphicsPath.AddArc(rectangleF, 180f, 90f);
						Pen pen = new Pen(topLeftColor, 1f);
						graphics.DrawPath(pen, graphicsPath);
						graphicsPath = new GraphicsPath();
						rectangleF = new RectangleF(this.Width - transparentImagePadding.Right - borderRadius.TopRight * 2 - 2.16f, (float)transparentImagePadding.Top, (float)(borderRadius.TopRight * 2), (float)(borderRadius.TopRight * 2));
						graphicsPath.AddArc(rectangleF, 270f, 90f);
						Pen pen2 = new Pen(topRightColor, 1.8f);
						graphics.DrawPath(pen2, graphicsPath);
						graphicsPath = new GraphicsPath();
						rectangleF = new RectangleF((float)transparentImagePadding.Right, this.Height - transparentImagePadding.Bottom - borderRadius.BottomLeft * 2 - 2.16f, (float)(borderRadius.BottomLeft * 2), (float)(borderRadius.BottomLeft * 2));
						graphicsPath.AddArc(rectangleF, 90f, 90f);
						Pen pen3 = new Pen(bottomLeftColor, 1.8f);
						graphics.DrawPath(pen3, graphicsPath);
						graphicsPath = new GraphicsPath();
						rectangleF = new RectangleF(this.Width - transparentImagePadding.Right - borderRadius.BottomRight * 2 + 2.16f, this.Height - transparentImagePadding.Bottom - borderRadius.BottomRight * 2 + 2.16f, (float)(borderRadius.BottomRight * 2 - 4), (float)(borderRadius.BottomRight * 2 - 4));
						graphicsPath.AddArc(rectangleF, 0f, 90f);
						Pen pen4 = new Pen(bottomRightColor, 1f);
						graphics.DrawPath(pen4, graphicsPath);
					}
					finally
					{
						if (graphics != null)
						{
							((IDisposable)graphics).Dispose();
						}
					}
					PerPixelAlphaBlend.SetBitmap(bitmap, this.Left, this.Top, base.Handle);
				}
				finally
				{
					if (bitmap != null)
					{
						((IDisposable)bitmap).Dispose();
					}
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex, qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(570802));
			}
		}

		protected override CreateParams CreateParams
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				CreateParams createParams = base.CreateParams;
				if (!this.DesignMode)
				{
					int exStyle = createParams.ExStyle;
					// 0x80000 is WS_EX_LAYERED, which lets UpdateLayeredWindow supply the content.
					// It is left off in design mode.
					int num = exStyle | 0x80000;
					createParams.ExStyle = num;
				}
				return createParams;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (this.components != null)
				{
					this.components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void InitializeComponent()
		{
			this.components = new Container();
			this.AutoScaleMode = AutoScaleMode.Font;
			this.ClientSize = new Size(800, 450);
			this.Text = qVDIPoKZVBiXk4gdiYW.SHVjupK49yVtD3783w9.EphS5YJByTL(570838);
		}
	}
}
