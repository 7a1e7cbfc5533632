<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUSBDebugBriefGuide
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
        Me.lblHowOpen = New System.Windows.Forms.LinkLabel()
        Me.btnClose = New quameVik.Components.tbButton()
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
        Me.lblTitle.Size = New System.Drawing.Size(383, 21)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "首次使用不显示弹窗？可能是USB调试没有开启！"
        '
        'pbHint
        '
        Me.pbHint.Location = New System.Drawing.Point(21, 63)
        Me.pbHint.Name = "pbHint"
        Me.pbHint.Size = New System.Drawing.Size(350, 164)
        Me.pbHint.TabIndex = 1
        Me.pbHint.TabStop = False
        '
        'lblHowOpen
        '
        Me.lblHowOpen.AutoSize = True
        Me.lblHowOpen.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.lblHowOpen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(12, Byte), Integer))
        Me.lblHowOpen.Location = New System.Drawing.Point(21, 238)
        Me.lblHowOpen.Name = "lblHowOpen"
        Me.lblHowOpen.Size = New System.Drawing.Size(116, 21)
        Me.lblHowOpen.TabIndex = 2
        Me.lblHowOpen.TabStop = True
        Me.lblHowOpen.Text = "如何开启USB调试"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!)
        Me.btnClose.FuncType = quameVik.Components.tbButton.FuncTypes.Normal
        Me.btnClose.HotColor = System.Drawing.Color.FromArgb(CType(CType(5, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(22, 440)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.NormalColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnClose.Size = New System.Drawing.Size(349, 52)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "关闭"
        '
        'frmUSBDebugBriefGuide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblHowOpen)
        Me.Controls.Add(Me.pbHint)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "frmUSBDebugBriefGuide"
        Me.Size = New System.Drawing.Size(500, 500)
        CType(Me.pbHint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pbHint As System.Windows.Forms.PictureBox
    Friend WithEvents lblHowOpen As System.Windows.Forms.LinkLabel
    Friend WithEvents btnClose As quameVik.Components.tbButton
End Class
