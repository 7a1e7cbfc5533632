<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVNCTop
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucVNCTop))
        Me.lblTopText = New System.Windows.Forms.Label()
        Me.btnMini = New quameVik.Components.tbButton()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.btnMax = New quameVik.Components.tbButton()
        Me.btnIn = New quameVik.Components.tbButton()
        Me.pnlRecordTime = New System.Windows.Forms.Panel()
        Me.lblRecordTime = New System.Windows.Forms.Label()
        Me.picRecordTime = New System.Windows.Forms.PictureBox()
        Me.btnRotate = New quameVik.Components.tbButton()
        Me.btnListening = New quameVik.Components.tbButton()
        Me.btnFullScreen = New quameVik.Components.tbButton()
        Me.picSeperator = New System.Windows.Forms.PictureBox()
        Me.btnMode = New quameVik.Components.tbButton()
        Me.pnlRecordTime.SuspendLayout()
        CType(Me.picRecordTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSeperator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTopText
        '
        Me.lblTopText.AutoSize = True
        Me.lblTopText.BackColor = System.Drawing.Color.Transparent
        Me.lblTopText.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!)
        Me.lblTopText.Location = New System.Drawing.Point(15, 14)
        Me.lblTopText.Name = "lblTopText"
        Me.lblTopText.Size = New System.Drawing.Size(229, 26)
        Me.lblTopText.TabIndex = 0
        Me.lblTopText.Text = "RenleLix"
        Me.lblTopText.UseMnemonic = False
        '
        'btnMini
        '
        Me.btnMini.DarkMaskColor = System.Drawing.Color.LightGray
        Me.btnMini.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMini.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMini.ImageButtonStyle = quameVik.Components.tbButton.ButtonStyle.TopBottomStretch
        Me.btnMini.InActiveBackColor = System.Drawing.Color.Transparent
        Me.btnMini.Location = New System.Drawing.Point(649, 0)
        Me.btnMini.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMini.MaskColor = System.Drawing.Color.Black
        Me.btnMini.MaxImage = CType(resources.GetObject("btnMini.MaxImage"), System.Drawing.Image)
        Me.btnMini.Name = "btnMini"
        Me.btnMini.NormalImage = CType(resources.GetObject("btnMini.NormalImage"), System.Drawing.Image)
        Me.btnMini.Size = New System.Drawing.Size(36, 26)
        Me.btnMini.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.DarkMaskColor = System.Drawing.Color.LightGray
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnClose.ImageButtonStyle = quameVik.Components.tbButton.ButtonStyle.TopBottomStretch
        Me.btnClose.InActiveBackColor = System.Drawing.Color.Transparent
        Me.btnClose.Location = New System.Drawing.Point(685, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.MaskColor = System.Drawing.Color.Black
        Me.btnClose.MaxImage = CType(resources.GetObject("btnClose.MaxImage"), System.Drawing.Image)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.NormalImage = CType(resources.GetObject("btnClose.NormalImage"), System.Drawing.Image)
        Me.btnClose.Size = New System.Drawing.Size(36, 26)
        Me.btnClose.TabIndex = 2
        '
        'btnMax
        '
        Me.btnMax.DarkMaskColor = System.Drawing.Color.LightGray
        Me.btnMax.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMax.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMax.ImageButtonStyle = quameVik.Components.tbButton.ButtonStyle.TopBottomStretch
        Me.btnMax.InActiveBackColor = System.Drawing.Color.Transparent
        Me.btnMax.Location = New System.Drawing.Point(613, 0)
        Me.btnMax.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMax.MaskColor = System.Drawing.Color.Black
        Me.btnMax.MaxImage = CType(resources.GetObject("btnMax.MaxImage"), System.Drawing.Image)
        Me.btnMax.Name = "btnMax"
        Me.btnMax.NormalImage = CType(resources.GetObject("btnMax.NormalImage"), System.Drawing.Image)
        Me.btnMax.Size = New System.Drawing.Size(36, 26)
        Me.btnMax.TabIndex = 1
        '
        'btnIn
        '
        Me.btnIn.DarkMaskColor = System.Drawing.Color.LightGray
        Me.btnIn.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnIn.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnIn.ImageButtonStyle = quameVik.Components.tbButton.ButtonStyle.TopBottomStretch
        Me.btnIn.InActiveBackColor = System.Drawing.Color.Transparent
        Me.btnIn.Location = New System.Drawing.Point(0, 0)
        Me.btnIn.Margin = New System.Windows.Forms.Padding(0)
        Me.btnIn.MaskColor = System.Drawing.Color.Black
        Me.btnIn.MaxImage = CType(resources.GetObject("btnIn.MaxImage"), System.Drawing.Image)
        Me.btnIn.Name = "btnIn"
        Me.btnIn.NormalImage = CType(resources.GetObject("btnIn.NormalImage"), System.Drawing.Image)
        Me.btnIn.Size = New System.Drawing.Size(26, 26)
        Me.btnIn.TabIndex = 0
        '
        'pnlRecordTime
        '
        Me.pnlRecordTime.Controls.Add(Me.lblRecordTime)
        Me.pnlRecordTime.Controls.Add(Me.picRecordTime)
        Me.pnlRecordTime.Location = New System.Drawing.Point(417, 3)
        Me.pnlRecordTime.Name = "pnlRecordTime"
        Me.pnlRecordTime.Size = New System.Drawing.Size(149, 18)
        Me.pnlRecordTime.TabIndex = 6
        Me.pnlRecordTime.Visible = False
        '
        'lblRecordTime
        '
        Me.lblRecordTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRecordTime.Font = New System.Drawing.Font("Microsoft YaHei UI", 10.0!)
        Me.lblRecordTime.ForeColor = System.Drawing.Color.Black
        Me.lblRecordTime.Location = New System.Drawing.Point(18, 0)
        Me.lblRecordTime.Name = "lblRecordTime"
        Me.lblRecordTime.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.lblRecordTime.Size = New System.Drawing.Size(131, 18)
        Me.lblRecordTime.TabIndex = 1
        Me.lblRecordTime.Text = "Label1"
        '
        'picRecordTime
        '
        Me.picRecordTime.Dock = System.Windows.Forms.DockStyle.Left
        Me.picRecordTime.Location = New System.Drawing.Point(0, 0)
        Me.picRecordTime.Name = "picRecordTime"
        Me.picRecordTime.Size = New System.Drawing.Size(18, 18)
        Me.picRecordTime.TabIndex = 0
        Me.picRecordTime.TabStop = False
        '
        'btnRotate
        '
        Me.btnRotate.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRotate.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRotate.ImageButtonStyle = quameVik.Components.tbButton.ButtonStyle.TopBottomStretch
        Me.btnRotate.Location = New System.Drawing.Point(118, 0)
        Me.btnRotate.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRotate.MaxImage = CType(resources.GetObject("btnRotate.MaxImage"), System.Drawing.Image)
        Me.btnRotate.Name = "btnRotate"
        Me.btnRotate.NormalImage = CType(resources.GetObject("btnRotate.NormalImage"), System.Drawing.Image)
        Me.btnRotate.Size = New System.Drawing.Size(40, 26)
        Me.btnRotate.TabIndex = 10
        '
        'btnListening
        '
        Me.btnListening.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnListening.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnListening.ImageButtonStyle = quameVik.Components.tbButton.ButtonStyle.TopBottomStretch
        Me.btnListening.Location = New System.Drawing.Point(78, 0)
        Me.btnListening.Margin = New System.Windows.Forms.Padding(0)
        Me.btnListening.MaxImage = CType(resources.GetObject("btnListening.MaxImage"), System.Drawing.Image)
        Me.btnListening.Name = "btnListening"
        Me.btnListening.NormalImage = CType(resources.GetObject("btnListening.NormalImage"), System.Drawing.Image)
        Me.btnListening.Size = New System.Drawing.Size(40, 26)
        Me.btnListening.TabIndex = 11
        '
        'btnFullScreen
        '
        Me.btnFullScreen.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFullScreen.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnFullScreen.ImageButtonStyle = quameVik.Components.tbButton.ButtonStyle.TopBottomStretch
        Me.btnFullScreen.Location = New System.Drawing.Point(38, 0)
        Me.btnFullScreen.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFullScreen.MaxImage = CType(resources.GetObject("btnFullScreen.MaxImage"), System.Drawing.Image)
        Me.btnFullScreen.Name = "btnFullScreen"
        Me.btnFullScreen.NormalImage = CType(resources.GetObject("btnFullScreen.NormalImage"), System.Drawing.Image)
        Me.btnFullScreen.Size = New System.Drawing.Size(40, 26)
        Me.btnFullScreen.TabIndex = 12
        '
        'picSeperator
        '
        Me.picSeperator.Dock = System.Windows.Forms.DockStyle.Left
        Me.picSeperator.Location = New System.Drawing.Point(26, 0)
        Me.picSeperator.Name = "picSeperator"
        Me.picSeperator.Size = New System.Drawing.Size(12, 26)
        Me.picSeperator.TabIndex = 13
        Me.picSeperator.TabStop = False
        '
        'btnMode
        '
        Me.btnMode.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMode.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMode.ImageButtonStyle = quameVik.Components.tbButton.ButtonStyle.TopBottomStretch
        Me.btnMode.Location = New System.Drawing.Point(158, 0)
        Me.btnMode.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMode.MaxImage = CType(resources.GetObject("btnMode.MaxImage"), System.Drawing.Image)
        Me.btnMode.Name = "btnMode"
        Me.btnMode.NormalImage = CType(resources.GetObject("btnMode.NormalImage"), System.Drawing.Image)
        Me.btnMode.Size = New System.Drawing.Size(40, 26)
        Me.btnMode.TabIndex = 14
        '
        'ucVNCTop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnMode)
        Me.Controls.Add(Me.picSeperator)
        Me.Controls.Add(Me.btnRotate)
        Me.Controls.Add(Me.btnListening)
        Me.Controls.Add(Me.btnFullScreen)
        Me.Controls.Add(Me.btnIn)
        Me.Controls.Add(Me.btnMax)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMini)
        Me.Controls.Add(Me.lblTopText)
        Me.Controls.Add(Me.pnlRecordTime)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucVNCTop"
        Me.Size = New System.Drawing.Size(721, 26)
        Me.pnlRecordTime.ResumeLayout(False)
        CType(Me.picRecordTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSeperator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTopText As System.Windows.Forms.Label
    Friend WithEvents btnMini As quameVik.Components.tbButton
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents btnMax As quameVik.Components.tbButton
    Friend WithEvents btnIn As quameVik.Components.tbButton
    Friend WithEvents pnlRecordTime As System.Windows.Forms.Panel
    Friend WithEvents lblRecordTime As System.Windows.Forms.Label
    Friend WithEvents picRecordTime As System.Windows.Forms.PictureBox
    Friend WithEvents btnRotate As quameVik.Components.tbButton
    Friend WithEvents btnListening As quameVik.Components.tbButton
    Friend WithEvents btnFullScreen As quameVik.Components.tbButton
    Friend WithEvents picSeperator As System.Windows.Forms.PictureBox
    Friend WithEvents btnMode As quameVik.Components.tbButton

End Class
