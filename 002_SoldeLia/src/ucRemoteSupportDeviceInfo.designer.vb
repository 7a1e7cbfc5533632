Imports quameVik.Components
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRemoteSupportDeviceInfo
    Inherits UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMain = New quameVik.Components.tbPanel()
        Me.picLoading = New quameVik.Components.tbPictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnclose = New quameVik.Components.tbButton()
        Me.pnlBorder = New quameVik.Components.tbPanel()
        Me.pnlTitle = New quameVik.Components.tbPanel()
        Me.picSeparator = New System.Windows.Forms.PictureBox()
        Me.pnlFail = New quameVik.Components.tbPanel()
        Me.lnkFail = New System.Windows.Forms.LinkLabel()
        Me.picFail = New System.Windows.Forms.PictureBox()
        Me.lnkRetry = New System.Windows.Forms.LinkLabel()
        CType(Me.picLoading,System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBorder.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        CType(Me.picSeparator,System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFail.SuspendLayout()
        CType(Me.picFail,System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(13)
        Me.pnlMain.Size = New System.Drawing.Size(1117, 522)
        Me.pnlMain.TabIndex = 16
        '
        'picLoading
        '
        Me.picLoading.BackColor = System.Drawing.Color.Transparent
        Me.picLoading.BackgroundImage = Global.SoldeLia.My.Resources.Resources.LoadingDots
        Me.picLoading.CanPlayGif = true
        Me.picLoading.Dock = System.Windows.Forms.DockStyle.None
        Me.picLoading.FacePath = Nothing
        Me.picLoading.Location = New System.Drawing.Point(493, 201)
        Me.picLoading.Name = "picLoading"
        Me.picLoading.Size = New System.Drawing.Size(152, 5)
        Me.picLoading.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(269, 34)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Remote Support"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnclose
        '
        Me.btnclose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnclose.FaceColor = System.Drawing.Color.FromArgb(CType(CType(58,Byte),Integer), CType(CType(60,Byte),Integer), CType(CType(63,Byte),Integer))
        Me.btnclose.IdleColor = System.Drawing.Color.FromArgb(CType(CType(58,Byte),Integer), CType(CType(60,Byte),Integer), CType(CType(63,Byte),Integer))
        Me.btnclose.IsCloseButton = false
        Me.btnclose.Location = New System.Drawing.Point(951, 0)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(34, 34)
        Me.btnclose.SizeOfCross = 0.5!
        Me.btnclose.TabIndex = 3
        '
        'pnlBorder
        '
        Me.pnlBorder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlBorder.BackColor = System.Drawing.Color.Transparent
        Me.pnlBorder.BorderColor = System.Drawing.Color.FromArgb(CType(CType(93,Byte),Integer), CType(CType(97,Byte),Integer), CType(CType(102,Byte),Integer))
        Me.pnlBorder.BorderWidth = 1
        Me.pnlBorder.Controls.Add(Me.pnlTitle)
        Me.pnlBorder.Location = New System.Drawing.Point(2, -9)
        Me.pnlBorder.Name = "pnlBorder"
        Me.pnlBorder.Size = New System.Drawing.Size(1285, 591)
        Me.pnlBorder.TabIndex = 0
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(39,Byte),Integer), CType(CType(41,Byte),Integer), CType(CType(43,Byte),Integer))
        Me.pnlTitle.Controls.Add(Me.btnclose)
        Me.pnlTitle.Controls.Add(Me.picSeparator)
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitle.Location = New System.Drawing.Point(1, 1)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(1283, 34)
        Me.pnlTitle.TabIndex = 1
        '
        'picSeparator
        '
        Me.picSeparator.BackColor = System.Drawing.Color.FromArgb(CType(CType(50,Byte),Integer), CType(CType(52,Byte),Integer), CType(CType(56,Byte),Integer))
        Me.picSeparator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.picSeparator.Location = New System.Drawing.Point(0, 33)
        Me.picSeparator.Name = "picSeparator"
        Me.picSeparator.Size = New System.Drawing.Size(1283, 1)
        Me.picSeparator.TabIndex = 3
        Me.picSeparator.TabStop = false
        '
        'pnlFail
        '
        Me.pnlFail.BackColor = System.Drawing.Color.White
        Me.pnlFail.CropBottomHeight = 12
        Me.pnlFail.Controls.Add(Me.lnkRetry)
        Me.pnlFail.Controls.Add(Me.lnkFail)
        Me.pnlFail.Controls.Add(Me.picFail)
        Me.pnlFail.Location = New System.Drawing.Point(1180, 454)
        Me.pnlFail.Name = "pnlFail"
        Me.pnlFail.Size = New System.Drawing.Size(196, 31)
        Me.pnlFail.TabIndex = 24
        '
        'lnkFail
        '
        Me.lnkFail.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkFail.AutoEllipsis = true
        Me.lnkFail.BackColor = System.Drawing.Color.Transparent
        Me.lnkFail.Font = New System.Drawing.Font("Microsoft Sans Serif", 11!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkFail.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkFail.LinkColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer))
        Me.lnkFail.Location = New System.Drawing.Point(3, 5)
        Me.lnkFail.Name = "lnkFail"
        Me.lnkFail.Size = New System.Drawing.Size(183, 20)
        Me.lnkFail.TabIndex = 3
        Me.lnkFail.TabStop = true
        Me.lnkFail.Text = "Install APK file"
        Me.lnkFail.VisitedLinkColor = System.Drawing.Color.Black
        '
        'picFail
        '
        Me.picFail.BackColor = System.Drawing.Color.Transparent
        Me.picFail.Location = New System.Drawing.Point(3, 3)
        Me.picFail.Name = "picFail"
        Me.picFail.Size = New System.Drawing.Size(24, 24)
        Me.picFail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picFail.TabIndex = 4
        Me.picFail.TabStop = false
        '
        'lnkRetry
        '
        Me.lnkRetry.BackColor = System.Drawing.Color.Transparent
        Me.lnkRetry.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkRetry.LinkColor = System.Drawing.Color.FromArgb(CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer), CType(CType(48,Byte),Integer))
        Me.lnkRetry.Location = New System.Drawing.Point(38, 5)
        Me.lnkRetry.Name = "lnkRetry"
        Me.lnkRetry.Size = New System.Drawing.Size(152, 20)
        Me.lnkRetry.TabIndex = 5
        Me.lnkRetry.TabStop = true
        Me.lnkRetry.Text = "Install APK file"
        Me.lnkRetry.VisitedLinkColor = System.Drawing.Color.Black
        '
        'ucRemoteSupportDeviceInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlFail)
        Me.Controls.Add(Me.picLoading)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlBorder)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucRemoteSupportDeviceInfo"
        Me.Size = New System.Drawing.Size(1389, 582)
        CType(Me.picLoading,System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBorder.ResumeLayout(false)
        Me.pnlTitle.ResumeLayout(false)
        CType(Me.picSeparator,System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFail.ResumeLayout(false)
        CType(Me.picFail,System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents pnlMain As tbPanel
    Friend WithEvents picLoading As tbPictureBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnclose As tbButton
    Friend WithEvents pnlBorder As tbPanel
    Friend WithEvents pnlTitle As tbPanel
    Friend WithEvents picSeparator As System.Windows.Forms.PictureBox
    Friend WithEvents pnlFail As quameVik.Components.tbPanel
    Friend WithEvents lnkFail As System.Windows.Forms.LinkLabel
    Friend WithEvents picFail As System.Windows.Forms.PictureBox
    Friend WithEvents lnkRetry As System.Windows.Forms.LinkLabel
End Class
