<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUSBWeb
    Inherits quameVik.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUSBWeb))
        Me.pnlContainer = New quameVik.Components.tbPanel()
        Me.lblInfo = New System.Windows.Forms.LinkLabel()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.pnlTools = New quameVik.Components.tbPanel()
        Me.btnRefresh = New quameVik.Components.tbButton()
        Me.btnForward = New quameVik.Components.tbButton()
        Me.btnBack = New quameVik.Components.tbButton()
        Me.picOperation = New System.Windows.Forms.PictureBox()
        Me.wbFeedback = New selbeLia.WinForms.BrowserTabUserControl()
        Me.pnlContainer.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTools.SuspendLayout()
        CType(Me.picOperation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.White
        Me.pnlContainer.BackgroundImage = CType(resources.GetObject("pnlContainer.BackgroundImage"), System.Drawing.Image)
        Me.pnlContainer.Controls.Add(Me.lblInfo)
        Me.pnlContainer.Controls.Add(Me.picIcon)
        Me.pnlContainer.Controls.Add(Me.pnlTools)
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(603, 460)
        Me.pnlContainer.TabIndex = 0
        '
        'lblInfo
        '
        Me.lblInfo.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblInfo.AllowDrop = True
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.lblInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lblInfo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblInfo.Location = New System.Drawing.Point(300, 49)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(134, 21)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.TabStop = True
        Me.lblInfo.Tag = "Title_Help"
        Me.lblInfo.Text = "Need help?"
        Me.lblInfo.Visible = False
        Me.lblInfo.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        '
        'picIcon
        '
        Me.picIcon.Image = Global.SoldeLia.My.Resources.Resources.usbdebug
        Me.picIcon.Location = New System.Drawing.Point(189, 27)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(86, 67)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picIcon.TabIndex = 2
        Me.picIcon.TabStop = False
        '
        'pnlTools
        '
        Me.pnlTools.BackColor = System.Drawing.Color.Transparent
        Me.pnlTools.Controls.Add(Me.btnRefresh)
        Me.pnlTools.Controls.Add(Me.btnForward)
        Me.pnlTools.Controls.Add(Me.btnBack)
        Me.pnlTools.Controls.Add(Me.picOperation)
        Me.pnlTools.Location = New System.Drawing.Point(10, 30)
        Me.pnlTools.Name = "pnlTools"
        Me.pnlTools.Size = New System.Drawing.Size(125, 25)
        Me.pnlTools.TabIndex = 4
        Me.pnlTools.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.FlatAppearance.BorderSize = 0
        Me.btnRefresh.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = Global.SoldeLia.My.Resources.Resources.btnReset
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.Location = New System.Drawing.Point(88, 0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(25, 25)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.UseVisualStyleBackColor = False
        Me.btnRefresh.Visible = False
        '
        'btnForward
        '
        Me.btnForward.BackColor = System.Drawing.Color.Transparent
        Me.btnForward.Enabled = False
        Me.btnForward.FlatAppearance.BorderSize = 0
        Me.btnForward.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnForward.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnForward.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnForward.Image = Global.SoldeLia.My.Resources.Resources.Android_NextButton_BG_Normal
        Me.btnForward.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnForward.Location = New System.Drawing.Point(51, 4)
        Me.btnForward.Name = "btnForward"
        Me.btnForward.Size = New System.Drawing.Size(30, 18)
        Me.btnForward.TabIndex = 2
        Me.btnForward.UseVisualStyleBackColor = False
        Me.btnForward.Visible = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.Transparent
        Me.btnBack.Enabled = False
        Me.btnBack.FlatAppearance.BorderSize = 0
        Me.btnBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.Image = Global.SoldeLia.My.Resources.Resources.Android_BackButton_BG_Normal
        Me.btnBack.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBack.Location = New System.Drawing.Point(13, 4)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(30, 18)
        Me.btnBack.TabIndex = 1
        Me.btnBack.UseVisualStyleBackColor = False
        Me.btnBack.Visible = False
        '
        'picOperation
        '
        Me.picOperation.BackColor = System.Drawing.Color.Transparent
        Me.picOperation.Location = New System.Drawing.Point(0, 0)
        Me.picOperation.Name = "picOperation"
        Me.picOperation.Size = New System.Drawing.Size(85, 25)
        Me.picOperation.TabIndex = 0
        Me.picOperation.TabStop = False
        '
        'wbFeedback
        '
        Me.wbFeedback.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbFeedback.Location = New System.Drawing.Point(0, 0)
        Me.wbFeedback.Name = "wbFeedback"
        Me.wbFeedback.Size = New System.Drawing.Size(603, 460)
        Me.wbFeedback.TabIndex = 9
        '
        'frmUSBWeb
        '
        Me.ClientSize = New System.Drawing.Size(603, 460)
        Me.Controls.Add(Me.wbFeedback)
        Me.Controls.Add(Me.pnlContainer)
        Me.Icon = Global.SoldeLia.My.Resources.Resources.AirDroid
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUSBWeb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "USB Debug"
        Me.pnlContainer.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTools.ResumeLayout(False)
        CType(Me.picOperation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents lblInfo As LinkLabel
    Friend WithEvents picIcon As PictureBox
    Friend WithEvents pnlTools As quameVik.Components.tbPanel
    Friend WithEvents picOperation As PictureBox
    Friend WithEvents btnBack As quameVik.Components.tbButton
    Friend WithEvents btnForward As quameVik.Components.tbButton
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Private WithEvents wbFeedback As selbeLia.WinForms.BrowserTabUserControl
End Class
