<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucImeMirrorSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        picIme = New PictureBox()
        picMirror = New PictureBox()
        lblIme = New Label()
        lblMirror = New Label()
        btnIme = New quameVik.Components.tbButton()
        btnCamera = New quameVik.Components.tbButton()
        pnlMain = New Panel()
        btnMirror = New quameVik.Components.tbButton()
        btnScreenShot = New quameVik.Components.tbButton()
        picCamera = New PictureBox()
        picScreenshot = New PictureBox()
        lblCamera = New Label()
        lblScreenshot = New Label()
        CType(picIme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(picMirror, System.ComponentModel.ISupportInitialize).BeginInit()
        pnlMain.SuspendLayout()
        CType(picCamera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(picScreenshot, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' picIme
        ' 
        picIme.Image = My.Resources.Resources.radio_selected
        picIme.Location = New Point(3, 8)
        picIme.Name = "picIme"
        picIme.Size = New Size(16, 16)
        picIme.SizeMode = PictureBoxSizeMode.Zoom
        picIme.TabIndex = 0
        picIme.TabStop = False
        ' 
        ' picMirror
        ' 
        picMirror.Image = My.Resources.Resources.radio_selected
        picMirror.Location = New Point(187, 8)
        picMirror.Name = "picMirror"
        picMirror.Size = New Size(16, 16)
        picMirror.SizeMode = PictureBoxSizeMode.Zoom
        picMirror.TabIndex = 0
        picMirror.TabStop = False
        ' 
        ' lblIme
        ' 
        lblIme.AutoSize = True
        lblIme.Font = New Font("微软雅黑", 15F)
        lblIme.Location = New Point(25, 3)
        lblIme.Name = "lblIme"
        lblIme.Size = New Size(90, 27)
        lblIme.TabIndex = 1
        lblIme.Text = "手机输入"
        ' 
        ' lblMirror
        ' 
        lblMirror.AutoSize = True
        lblMirror.Font = New Font("微软雅黑", 15F)
        lblMirror.Location = New Point(209, 3)
        lblMirror.Name = "lblMirror"
        lblMirror.Size = New Size(90, 27)
        lblMirror.TabIndex = 1
        lblMirror.Text = "投屏模式"
        ' 
        ' btnIme
        ' 
        btnIme.Font = New Font("微软雅黑", 12F)
        btnIme.Location = New Point(8, 1)
        btnIme.Name = "btnIme"
        btnIme.Size = New Size(126, 44)
        btnIme.TabIndex = 4
        btnIme.Text = "tbButton1"
        ' 
        ' btnCamera
        ' 
        btnCamera.Font = New Font("微软雅黑", 12F)
        btnCamera.Location = New Point(8, 51)
        btnCamera.Name = "btnCamera"
        btnCamera.Size = New Size(126, 44)
        btnCamera.TabIndex = 4
        btnCamera.Text = "tbButton1"
        ' 
        ' pnlMain
        ' 
        pnlMain.BorderStyle = BorderStyle.FixedSingle
        pnlMain.Controls.Add(btnIme)
        pnlMain.Controls.Add(btnCamera)
        pnlMain.Controls.Add(btnMirror)
        pnlMain.Controls.Add(btnScreenShot)
        pnlMain.Dock = DockStyle.Fill
        pnlMain.Location = New Point(0, 0)
        pnlMain.Name = "pnlMain"
        pnlMain.Size = New Size(303, 98)
        pnlMain.TabIndex = 5
        ' 
        ' btnMirror
        ' 
        btnMirror.Font = New Font("微软雅黑", 12F)
        btnMirror.Location = New Point(165, 1)
        btnMirror.Name = "btnMirror"
        btnMirror.Size = New Size(126, 44)
        btnMirror.TabIndex = 4
        btnMirror.Text = "tbButton1"
        ' 
        ' btnScreenShot
        ' 
        btnScreenShot.Font = New Font("微软雅黑", 12F)
        btnScreenShot.Location = New Point(165, 51)
        btnScreenShot.Name = "btnScreenShot"
        btnScreenShot.Size = New Size(126, 44)
        btnScreenShot.TabIndex = 4
        btnScreenShot.Text = "tbButton1"
        ' 
        ' picCamera
        ' 
        picCamera.Image = My.Resources.Resources.radio_selected
        picCamera.Location = New Point(3, 60)
        picCamera.Name = "picCamera"
        picCamera.Size = New Size(16, 16)
        picCamera.SizeMode = PictureBoxSizeMode.Zoom
        picCamera.TabIndex = 0
        picCamera.TabStop = False
        ' 
        ' picScreenshot
        ' 
        picScreenshot.Image = My.Resources.Resources.radio_selected
        picScreenshot.Location = New Point(187, 60)
        picScreenshot.Name = "picScreenshot"
        picScreenshot.Size = New Size(16, 16)
        picScreenshot.SizeMode = PictureBoxSizeMode.Zoom
        picScreenshot.TabIndex = 0
        picScreenshot.TabStop = False
        ' 
        ' lblCamera
        ' 
        lblCamera.AutoSize = True
        lblCamera.Font = New Font("微软雅黑", 15F)
        lblCamera.Location = New Point(25, 55)
        lblCamera.Name = "lblCamera"
        lblCamera.Size = New Size(90, 27)
        lblCamera.TabIndex = 1
        lblCamera.Text = "手机摄像"
        ' 
        ' lblScreenshot
        ' 
        lblScreenshot.AutoSize = True
        lblScreenshot.Font = New Font("微软雅黑", 15F)
        lblScreenshot.Location = New Point(209, 55)
        lblScreenshot.Name = "lblScreenshot"
        lblScreenshot.Size = New Size(90, 27)
        lblScreenshot.TabIndex = 1
        lblScreenshot.Text = "手机屏幕"
        ' 
        ' ucImeMirrorSelect
        ' 
        AutoScaleDimensions = New SizeF(6F, 12F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(pnlMain)
        Controls.Add(lblScreenshot)
        Controls.Add(lblCamera)
        Controls.Add(lblMirror)
        Controls.Add(lblIme)
        Controls.Add(picScreenshot)
        Controls.Add(picCamera)
        Controls.Add(picMirror)
        Controls.Add(picIme)
        Name = "ucImeMirrorSelect"
        Size = New Size(303, 98)
        CType(picIme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picMirror, System.ComponentModel.ISupportInitialize).EndInit()
        pnlMain.ResumeLayout(False)
        CType(picCamera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picScreenshot, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents picIme As PictureBox
    Friend WithEvents picMirror As PictureBox
    Friend WithEvents lblIme As Label
    Friend WithEvents lblMirror As Label
    Friend WithEvents btnIme As quameVik.Components.tbButton
    Friend WithEvents btnCamera As quameVik.Components.tbButton
    Friend WithEvents pnlMain As Panel
    Friend WithEvents btnMirror As quameVik.Components.tbButton
    Friend WithEvents btnScreenShot As quameVik.Components.tbButton
    Friend WithEvents picCamera As PictureBox
    Friend WithEvents picScreenshot As PictureBox
    Friend WithEvents lblCamera As Label
    Friend WithEvents lblScreenshot As Label
End Class
