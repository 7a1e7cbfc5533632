<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUSBConnecting
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblHint = New System.Windows.Forms.Label()
        Me.btnRetryConnect = New quameVik.Components.tbButton()
        Me.pcPhone = New System.Windows.Forms.PictureBox()
        Me.pbComputer = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.pcPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbComputer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(156, 23)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(189, 21)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "正在连接您的手机…"
        '
        'lblHint
        '
        Me.lblHint.AutoSize = True
        Me.lblHint.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.lblHint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblHint.Location = New System.Drawing.Point(157, 54)
        Me.lblHint.Name = "lblHint"
        Me.lblHint.Size = New System.Drawing.Size(186, 17)
        Me.lblHint.TabIndex = 1
        Me.lblHint.Text = "请耐心等待或点击重试，请勿反复点击"
        '
        'btnRetryConnect
        '
        Me.btnRetryConnect.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.btnRetryConnect.FuncType = quameVik.Components.tbButton.FuncTypes.Normal
        Me.btnRetryConnect.HotColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnRetryConnect.Location = New System.Drawing.Point(157, 95)
        Me.btnRetryConnect.Name = "btnRetryConnect"
        Me.btnRetryConnect.NormalColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRetryConnect.Size = New System.Drawing.Size(350, 52)
        Me.btnRetryConnect.TabIndex = 2
        Me.btnRetryConnect.Text = "重试"
        '
        'pcPhone
        '
        Me.pcPhone.Image = Global.SoldeLia.My.Resources.Resources.ic_connect_phone
        Me.pcPhone.Location = New System.Drawing.Point(21, 123)
        Me.pcPhone.Name = "pcPhone"
        Me.pcPhone.Size = New System.Drawing.Size(104, 172)
        Me.pcPhone.TabIndex = 3
        Me.pcPhone.TabStop = False
        '
        'pbComputer
        '
        Me.pbComputer.Image = Global.SoldeLia.My.Resources.Resources.ic_connect_pc
        Me.pbComputer.Location = New System.Drawing.Point(91, 255)
        Me.pbComputer.Name = "pbComputer"
        Me.pbComputer.Size = New System.Drawing.Size(400, 160)
        Me.pbComputer.TabIndex = 4
        Me.pbComputer.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.WaitOnLoad = True
        Me.PictureBox1.Image = Global.SoldeLia.My.Resources.Resources.giff_connecting
        Me.PictureBox1.Location = New System.Drawing.Point(96, 236)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(60, 48)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'frmUSBConnecting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pbComputer)
        Me.Controls.Add(Me.pcPhone)
        Me.Controls.Add(Me.btnRetryConnect)
        Me.Controls.Add(Me.lblHint)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "frmUSBConnecting"
        Me.Size = New System.Drawing.Size(500, 500)
        CType(Me.pcPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbComputer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblHint As System.Windows.Forms.Label
    Friend WithEvents btnRetryConnect As quameVik.Components.tbButton
    Friend WithEvents pcPhone As System.Windows.Forms.PictureBox
    Friend WithEvents pbComputer As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
