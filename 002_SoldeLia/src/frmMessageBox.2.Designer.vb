<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessageBox
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessageBox))
        Me.btnClose = New quameVik.Components.tbButton()
        Me.btnMini = New quameVik.Components.tbButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.ActiveColor = System.Drawing.Color.LightGray
        Me.btnClose.AllBackgroundImage = Nothing
        Me.btnClose.AllForeColor = System.Drawing.Color.White
        Me.btnClose.AllowDrop = True
        Me.btnClose.AnimateImage = False
        Me.btnClose.AnimateTime = 100
        Me.btnClose.AreaExpand = 5
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImagePadding = New System.Windows.Forms.Padding(0)
        Me.btnClose.BorderColor = System.Drawing.Color.Transparent
        Me.btnClose.ColorMapping = CType(resources.GetObject("btnClose.ColorMapping"),System.Collections.Generic.List(Of System.Drawing.Color))
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.DownColor = System.Drawing.Color.LightGray
        Me.btnClose.DownImage = Nothing
        Me.btnClose.EnableAnimate = True
        Me.btnClose.EndColor = System.Drawing.Color.Empty
        Me.btnClose.EnterDelayTime = 200
        Me.btnClose.EnterImage = Nothing
        Me.btnClose.FluorescenceColor = System.Drawing.Color.SkyBlue
        Me.btnClose.FocusCuesEnabled = False
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.ImageOffset = CType(resources.GetObject("btnClose.ImageOffset"),Point)
        Me.btnClose.IsActive = False
        Me.btnClose.IsButton = True
        Me.btnClose.IsFluorescence = False
        Me.btnClose.IsHover = False
        Me.btnClose.IsMouseDown = False
        Me.btnClose.IsTabStopInGroup = True
        Me.btnClose.LeaveDelayTime = 100
        Me.btnClose.LeaveImage = Nothing
        Me.btnClose.Location = New System.Drawing.Point(262, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.MaximumSize = New System.Drawing.Size(0, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.NormalBackgroundImage = Nothing
        Me.btnClose.NormalColor = System.Drawing.Color.Empty
        Me.btnClose.NormalImage = Global.SoldeLia.My.Resources.Resources.flatcontrol_close_normal
        Me.btnClose.NormalText = Nothing
        Me.btnClose.NormalTextColor = System.Drawing.Color.Empty
        Me.btnClose.ShadowColor = System.Drawing.Color.Gray
        Me.btnClose.Size = New System.Drawing.Size(36, 32)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Tag = "1234"
        Me.btnClose.TextImageLayout = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnClose.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnClose.ThinkImage = Nothing
        Me.btnClose.ThinkText = Nothing
        Me.btnClose.TrackCursor = True
        '
        'btnMini
        '
        Me.btnMini.ActiveColor = System.Drawing.Color.LightGray
        Me.btnMini.AllBackgroundImage = Nothing
        Me.btnMini.AllForeColor = System.Drawing.Color.White
        Me.btnMini.AllowDrop = True
        Me.btnMini.AnimateImage = False
        Me.btnMini.AnimateTime = 100
        Me.btnMini.AreaExpand = 5
        Me.btnMini.BackColor = System.Drawing.Color.Transparent
        Me.btnMini.BackgroundImagePadding = New System.Windows.Forms.Padding(0)
        Me.btnMini.BorderColor = System.Drawing.Color.Transparent
        Me.btnMini.ColorMapping = CType(resources.GetObject("btnMini.ColorMapping"),System.Collections.Generic.List(Of System.Drawing.Color))
        Me.btnMini.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMini.DownColor = System.Drawing.Color.LightGray
        Me.btnMini.DownImage = Nothing
        Me.btnMini.EnableAnimate = True
        Me.btnMini.EndColor = System.Drawing.Color.Empty
        Me.btnMini.EnterDelayTime = 200
        Me.btnMini.EnterImage = Nothing
        Me.btnMini.FluorescenceColor = System.Drawing.Color.SkyBlue
        Me.btnMini.FocusCuesEnabled = False
        Me.btnMini.ForeColor = System.Drawing.Color.White
        Me.btnMini.ImageOffset = CType(resources.GetObject("btnMini.ImageOffset"),Point)
        Me.btnMini.IsActive = False
        Me.btnMini.IsButton = True
        Me.btnMini.IsFluorescence = False
        Me.btnMini.IsHover = False
        Me.btnMini.IsMouseDown = False
        Me.btnMini.IsTabStopInGroup = True
        Me.btnMini.LeaveDelayTime = 100
        Me.btnMini.LeaveImage = Nothing
        Me.btnMini.Location = New System.Drawing.Point(234, 0)
        Me.btnMini.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMini.MaximumSize = New System.Drawing.Size(0, 0)
        Me.btnMini.Name = "btnMini"
        Me.btnMini.NormalBackgroundImage = Nothing
        Me.btnMini.NormalColor = System.Drawing.Color.Empty
        Me.btnMini.NormalImage = Global.SoldeLia.My.Resources.Resources.flatcontrol_mini_normal
        Me.btnMini.NormalText = Nothing
        Me.btnMini.NormalTextColor = System.Drawing.Color.Empty
        Me.btnMini.ShadowColor = System.Drawing.Color.Gray
        Me.btnMini.Size = New System.Drawing.Size(28, 32)
        Me.btnMini.TabIndex = 5
        Me.btnMini.Tag = "1234"
        Me.btnMini.TextImageLayout = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMini.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btnMini.ThinkImage = Nothing
        Me.btnMini.ThinkText = Nothing
        Me.btnMini.TrackCursor = True
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(298, 80)
        Me.pnlTop.TabIndex = 7
        '
        'lblText
        '
        Me.lblText.AutoSize = True
        Me.lblText.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134,Byte))
        Me.lblText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100,Byte),Integer), CType(CType(104,Byte),Integer), CType(CType(104,Byte),Integer))
        Me.lblText.Location = New System.Drawing.Point(27, 33)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(244, 33)
        Me.lblText.TabIndex = 8
        Me.lblText.Text = "你确定断开与设备的连接并返回到首页吗？"
        '
        'frmMessageBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(298, 127)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMini)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134,Byte))
        Me.MinimizeBox = True
        Me.MinimumSize = New System.Drawing.Size(0, 0)
        Me.Name = "frmMessageBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TagName = 9999
        Me.Text = "fdfdfd"
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Public Shadows Property tbMinimizeBox As Boolean = True
End Class
