<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUSBConnectFailGuide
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
        Me.pbHint = New System.Windows.Forms.PictureBox()
        Me.lblConnectFailureHint1 = New System.Windows.Forms.LinkLabel()
        Me.lblConnectFailureHint2 = New System.Windows.Forms.LinkLabel()
        Me.lblConnectFailureHint3 = New System.Windows.Forms.LinkLabel()
        Me.lblConnectFailureHint4 = New System.Windows.Forms.LinkLabel()
        Me.lblConnectFailureHint5 = New System.Windows.Forms.LinkLabel()
        Me.btnRetryConnect = New quameVik.Components.tbButton()
        CType(Me.pbHint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(21, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(164, 21)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "检测不到你的设备？"
        '
        'pbHint
        '
        Me.pbHint.Location = New System.Drawing.Point(21, 63)
        Me.pbHint.Name = "pbHint"
        Me.pbHint.Size = New System.Drawing.Size(350, 164)
        Me.pbHint.TabIndex = 1
        Me.pbHint.TabStop = False
        '
        'lblConnectFailureHint1
        '
        Me.lblConnectFailureHint1.AutoSize = True
        Me.lblConnectFailureHint1.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.lblConnectFailureHint1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(12, Byte), Integer))
        Me.lblConnectFailureHint1.Location = New System.Drawing.Point(21, 238)
        Me.lblConnectFailureHint1.Name = "lblConnectFailureHint1"
        Me.lblConnectFailureHint1.Size = New System.Drawing.Size(454, 21)
        Me.lblConnectFailureHint1.TabIndex = 2
        Me.lblConnectFailureHint1.TabStop = True
        Me.lblConnectFailureHint1.Text = "是否已在手机上开启USB调试和安装大师？（没开启？点这里）"
        '
        'lblConnectFailureHint2
        '
        Me.lblConnectFailureHint2.AutoSize = True
        Me.lblConnectFailureHint2.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.lblConnectFailureHint2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(12, Byte), Integer))
        Me.lblConnectFailureHint2.Location = New System.Drawing.Point(21, 276)
        Me.lblConnectFailureHint2.Name = "lblConnectFailureHint2"
        Me.lblConnectFailureHint2.Size = New System.Drawing.Size(292, 21)
        Me.lblConnectFailureHint2.TabIndex = 3
        Me.lblConnectFailureHint2.TabStop = True
        Me.lblConnectFailureHint2.Text = "是否已按手机上的提示连接手机？"
        '
        'lblConnectFailureHint3
        '
        Me.lblConnectFailureHint3.AutoSize = True
        Me.lblConnectFailureHint3.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.lblConnectFailureHint3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(12, Byte), Integer))
        Me.lblConnectFailureHint3.Location = New System.Drawing.Point(21, 314)
        Me.lblConnectFailureHint3.Name = "lblConnectFailureHint3"
        Me.lblConnectFailureHint3.Size = New System.Drawing.Size(502, 21)
        Me.lblConnectFailureHint3.TabIndex = 4
        Me.lblConnectFailureHint3.TabStop = True
        Me.lblConnectFailureHint3.Text = "只换一根USB线，可以正常充电，但无法快速投屏（点击检查USB线）"
        '
        'lblConnectFailureHint4
        '
        Me.lblConnectFailureHint4.AutoSize = True
        Me.lblConnectFailureHint4.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.lblConnectFailureHint4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(12, Byte), Integer))
        Me.lblConnectFailureHint4.Location = New System.Drawing.Point(21, 352)
        Me.lblConnectFailureHint4.Name = "lblConnectFailureHint4"
        Me.lblConnectFailureHint4.Size = New System.Drawing.Size(540, 21)
        Me.lblConnectFailureHint4.TabIndex = 5
        Me.lblConnectFailureHint4.TabStop = True
        Me.lblConnectFailureHint4.Text = "换一台电脑，可以正常充电，但无法快速投屏（点击换电脑解决）"
        '
        'lblConnectFailureHint5
        '
        Me.lblConnectFailureHint5.AutoSize = True
        Me.lblConnectFailureHint5.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.lblConnectFailureHint5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(12, Byte), Integer))
        Me.lblConnectFailureHint5.Location = New System.Drawing.Point(21, 390)
        Me.lblConnectFailureHint5.Name = "lblConnectFailureHint5"
        Me.lblConnectFailureHint5.Size = New System.Drawing.Size(222, 21)
        Me.lblConnectFailureHint5.TabIndex = 6
        Me.lblConnectFailureHint5.TabStop = True
        Me.lblConnectFailureHint5.Text = "开启详细日志，点击反馈给我们"
        '
        'btnRetryConnect
        '
        Me.btnRetryConnect.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.btnRetryConnect.FuncType = quameVik.Components.tbButton.FuncTypes.型International
        Me.btnRetryConnect.HotColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnRetryConnect.Location = New System.Drawing.Point(22, 440)
        Me.btnRetryConnect.Name = "btnRetryConnect"
        Me.btnRetryConnect.NormalColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRetryConnect.Size = New System.Drawing.Size(349, 52)
        Me.btnRetryConnect.TabIndex = 4
        Me.btnRetryConnect.Text = "重试"
        '
        'frmUSBConnectFailGuide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Controls.Add(Me.lblConnectFailureHint5)
        Me.Controls.Add(Me.lblConnectFailureHint4)
        Me.Controls.Add(Me.btnRetryConnect)
        Me.Controls.Add(Me.lblConnectFailureHint3)
        Me.Controls.Add(Me.lblConnectFailureHint1)
        Me.Controls.Add(Me.lblConnectFailureHint2)
        Me.Controls.Add(Me.pbHint)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "frmUSBConnectFailGuide"
        Me.Size = New System.Drawing.Size(500, 500)
        CType(Me.pbHint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pbHint As System.Windows.Forms.PictureBox
    Friend WithEvents lblConnectFailureHint1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblConnectFailureHint2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblConnectFailureHint3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblConnectFailureHint4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblConnectFailureHint5 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnRetryConnect As quameVik.Components.tbButton
End Class
