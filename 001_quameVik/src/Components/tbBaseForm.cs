/*
 * A base window form that runs a fixed order of virtual hooks and lays out up to four content
 * panels. On the first Load it calls SetInterface and InitControls unless their base versions
 * already ran, then BeforeFormShow. On Shown and on each resize it recomputes panel positions, and
 * a positive FilletRadius also reshapes the window through a WinApi call. Closing asks
 * BeforeFormClose whether to cancel, detaches language handlers when AutoSetFont is set, then
 * calls WndClose, which calls DisposeResources.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using quameVik.CoreFoundation;

namespace quameVik.Components
{
	public class tbBaseForm : tbBase
	{
		/// <summary>
		/// Layout panels: ReLoadControlPosition stacks MainContent, or CenterContent when present,
		/// directly below TopContent and sizes it to the space above BottomContent.
		/// </summary>
		private Control MainContent;

		private Control CenterContent;

		private Control BottomContent;

		private Control TopContent;

		private bool m_PressEscCanClose = true;

		private bool m_AllowFormClose = false;

		private bool m_Moveable = false;

		private bool m_MouseIsDown = false;

		private int m_FilletRadius = 0;

		private bool m_AutoSetFont = true;

		private bool m_bMaximized = false;

		private Size m_ControlButtonPadding;

		private int m_ControlButtonSpace = 30;

		protected int m_MostLeftButtonPosX = 0;

		protected LanguageInterface Language = null;
		public tbBaseForm()
		{
			base.Load += tbBaseForm_Load;
			base.Shown += tbBaseForm_Shown;
		}

		/// <summary>
		/// Set by the base SetInterface and InitControls, so the Load handler skips a step a
		/// derived form already ran.
		/// </summary>
		private bool m_InitControlsDone;
		private bool m_SetInterfaceDone;

		/// <summary>
		/// The interface and the controls are set up once, on the first load (after the derived
		/// form has created its controls), unless a derived form already ran the base
		/// SetInterface or InitControls itself.
		/// </summary>
		private void tbBaseForm_Load(object sender, EventArgs e)
		{
			if (!this.m_SetInterfaceDone)
				this.SetInterface();
			if (!this.m_InitControlsDone)
			{
				this.InitControls();
				// Set here as well, so an override that skips base InitControls still runs only
				// once.
				this.m_InitControlsDone = true;
			}
			this.BeforeFormShow();
		}

		protected override void OnFormClosed(FormClosedEventArgs e)
		{
			if (e.CloseReason == CloseReason.WindowsShutDown)
			{
				// At system shutdown the closing path has normally called WndClose already, so
				// DisposeResources must tolerate a second call.
				this.WndClose();
			}
			base.OnFormClosed(e);
		}

		protected override void OnFormClosing(FormClosingEventArgs e)
		{
			// A property cannot be passed by ref, so Cancel goes through a local; an override sets
			// it true to keep the form open.
			bool tempbool = e.Cancel;
			this.BeforeFormClose(ref tempbool);
			e.Cancel = tempbool;
			if (!e.Cancel & this.AutoSetFont && this.Language != null)
			{
				this.Language.DisplayLanguageChanging -= this.DisplayLanguageChanging;
				this.Language.DisplayLanguageChanged -= this.DisplayLanguageChanged;
			}
			if (!e.Cancel)
			{
				this.WndClose();
			}
			base.OnFormClosing(e);
			// A close with no result chosen, such as the title bar button, reports Cancel to a
			// ShowDialog caller when Escape closing is enabled.
			if ((base.DialogResult == DialogResult.None) & this.PressEscCanClose)
			{
				base.DialogResult = DialogResult.Cancel;
			}
		}

		protected override void OnKeyDown(KeyEventArgs e)
		{
			base.OnKeyDown(e);
			// AllowFormClose defaults to false, so Escape does nothing here until a form turns it
			// on.
			if ((e.KeyCode == Keys.Escape) & this.AllowFormClose & this.PressEscCanClose)
			{
				this.Close();
			}
		}

		/// <summary>
		/// Example with a client area of 800x600, TopContent at Y 0 and 40 high, and BottomContent
		/// 50 high: MainContent gets top 40, width 798 and height 510. With CenterContent, that
		/// panel gets 600-0-50-40 = 510 instead. With no BottomContent, MainContent gets 560.
		/// </summary>
		private void ReLoadControlPosition()
		{
			if (this.TopContent == null)
			{
				return;
			}
			this.MainContent.Left = 0;
			this.MainContent.Top = TopContent.Location.Y + TopContent.Height;
			this.MainContent.Width = this.ClientRectangle.Width - 2;

			if (this.BottomContent != null)
			{
				this.BottomContent.Left = 0;
				this.BottomContent.Width = this.ClientRectangle.Width - 2;
				if (this.CenterContent != null)
				{
					this.CenterContent.Left = 0;
					this.CenterContent.Top = TopContent.Location.Y + TopContent.Height;
					this.CenterContent.Width = this.ClientRectangle.Width - 2;
					this.CenterContent.Height = this.ClientRectangle.Height - TopContent.Location.Y - BottomContent.Height - TopContent.Height;
					// MainContent is docked with zero height so it yields the area to
					// CenterContent.
					this.MainContent.Dock = DockStyle.Top;
					this.MainContent.Height = 0;
				}
				else
				{
					this.MainContent.Height = this.ClientRectangle.Height - TopContent.Height - BottomContent.Height;
				}
			}
			else
			{
				this.MainContent.Height = this.ClientRectangle.Height - this.TopContent.Height;
			}
		}

		private void tbBaseForm_Shown(object sender, EventArgs e)
		{
			// Runs once the form is shown, when the client size has its final value.
			this.ReLoadControlPosition();
		}

		/// <summary>
		/// An override that does not call base still runs on Load, because the flag stays false.
		/// </summary>
		protected virtual void SetInterface()
		{
			this.m_SetInterfaceDone = true;
		}

		protected virtual void InitControls()
		{
			this.m_InitControlsDone = true;
		}

		protected virtual void BeforeFormShow()
		{
		}

		/// <summary>
		/// The flag starts with the current Cancel state; setting it true stops the close.
		/// </summary>
		protected virtual void BeforeFormClose(ref bool pblnCancelClose)
		{
		}

		public virtual bool IsUseable()
		{
			return true;
		}

		protected virtual void DisplayLanguageChanging(CancelEventArgs e)
		{
		}

		protected virtual void DisplayLanguageChanged()
		{
		}

		// The language object's events carry the sender and the new culture; these overloads
		// pass them on to the two hooks above.
		private void DisplayLanguageChanging(object sender, System.Globalization.CultureInfo displayLanguage, CancelEventArgs e)
		{
			this.DisplayLanguageChanging(e);
		}

		private void DisplayLanguageChanged(object sender, System.Globalization.CultureInfo displayLanguage)
		{
			this.DisplayLanguageChanged();
		}

		/// <summary>
		/// Runs once the window is really closing: releases what the form holds.
		/// </summary>
		protected virtual void WndClose()
		{
			this.DisposeResources();
		}

		public virtual void DisposeResources()
		{
		}

		[Description("窗体是否可以通过按 ESC 退出")]
		public bool PressEscCanClose
		{
			get
			{
				return this.m_PressEscCanClose;
			}
			set
			{
				this.m_PressEscCanClose = value;
			}
		}

		public bool AllowFormClose
		{
			get
			{
				return this.m_AllowFormClose;
			}
			set
			{
				this.m_AllowFormClose = value;
			}
		}

		[Description("最大化、最小化等控制按钮距离右上角的位置")]
		public Size ControlButtonPadding
		{
			get
			{
				return this.m_ControlButtonPadding;
			}
			set
			{
				this.m_ControlButtonPadding = value;
			}
		}

		[Description("最大化、最小化等控制按钮间的间隔大小")]
		public int ControlButtonSpace
		{
			get
			{
				return this.m_ControlButtonSpace;
			}
			set
			{
				this.m_ControlButtonSpace = value;
			}
		}

		[Description("窗体圆角度数，用于绘制圆角窗体")]
		public int FilletRadius
		{
			get
			{
				return this.m_FilletRadius;
			}
			set
			{
				this.m_FilletRadius = value;
			}
		}

		public bool AutoSetFont
		{
			get
			{
				return this.m_AutoSetFont;
			}
			set
			{
				this.m_AutoSetFont = value;
			}
		}

		public bool InitCompleted
		{
			get
			{
				return true;
			}
		}

		protected override CreateParams CreateParams
		{
			get
			{
				var oldParms = base.CreateParams;
				return oldParms;
			}
		}

		/// <summary>
		/// Base is not called, so MouseDoubleClick subscribers get nothing; the shape and layout
		/// are reapplied instead.
		/// </summary>
		protected override void OnMouseDoubleClick(MouseEventArgs e)
		{
			this.OnResize(null);
		}

		protected override void OnResize(EventArgs e)
		{
			if ((WindowState != FormWindowState.Maximized))
			{
				this.m_bMaximized = false;
			}
			// InitCompleted returns true, so the fillet and layout are redone on each resize.
			if (this.InitCompleted)
			{
				if (this.FilletRadius > 0)
				{
					// The region spans the full window, with FilletRadius used for both corner
					// axes.
					WinApi.UserInterface.DivFillet(this, 0, 0, this.Width, this.Height, FilletRadius, FilletRadius);
				}
				this.ReLoadControlPosition();
			}
			base.OnResize(e);
		}
	}
}
