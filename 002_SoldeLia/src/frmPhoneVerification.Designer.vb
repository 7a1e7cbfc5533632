<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhoneVerification
    Inherits SoldeLia.frmPngBase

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
        Me.lblMsg = New quameVik.CoreModule.skLabel()
        Me.btnCancel = New quameVik.CoreModule.skButton()
        Me.btnVerification = New quameVik.CoreModule.skButton()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.lblOutLogin = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.DrawType = quameVik.CoreModule.skLabel.LabelDrawType.None
        Me.lblMsg.Font = New System.Drawing.Font("微软雅黑", 14.0!)
        Me.lblMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblMsg.Location = New System.Drawing.Point(74, 147)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(170, 25)
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.Text = "确定要移除该设备?"
        '
        'btnCancel
        '
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.btnCancel.Highlight_Down = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.btnCancel.Highlight_Off = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.btnCancel.Highlight_On = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(158, 214)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 35)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "取消"
        Me.btnCancel.TextFont = New System.Drawing.Font("微软雅黑", 12.0!)
        Me.btnCancel.TextMargin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btnCancel.TextOffset = New System.Drawing.Point(0, 0)
        '
        'btnVerification
        '
        Me.btnVerification.ForeColor = System.Drawing.Color.White
        Me.btnVerification.Highlight_Down = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(164, Byte), Integer))
        Me.btnVerification.Highlight_Off = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnVerification.Highlight_On = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnVerification.Location = New System.Drawing.Point(280, 214)
        Me.btnVerification.Name = "btnVerification"
        Me.btnVerification.Size = New System.Drawing.Size(100, 35)
        Me.btnVerification.TabIndex = 2
        Me.btnVerification.Text = "确定"
        Me.btnVerification.TextFont = New System.Drawing.Font("微软雅黑", 12.0!)
        Me.btnVerification.TextMargin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btnVerification.TextOffset = New System.Drawing.Point(0, 0)
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.Image = Global.SoldeLia.My.Resources.Form.Close
        Me.btnClose.ImageActive = Nothing
        Me.btnClose.Location = New System.Drawing.Point(424, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(16, 16)
        Me.btnClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnClose.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.btnClose.TabIndex = 5
        Me.btnClose.TabStop = False
        '
        'lblOutLogin
        '
        Me.lblOutLogin.AutoSize = True
        Me.lblOutLogin.BackColor = System.Drawing.Color.Transparent
        Me.lblOutLogin.Font = New System.Drawing.Font("微软雅黑", 10.0!)
        Me.lblOutLogin.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.lblOutLogin.Location = New System.Drawing.Point(353, 190)
        Me.lblOutLogin.Name = "lblOutLogin"
        Me.lblOutLogin.Size = New System.Drawing.Size(82, 17)
        Me.lblOutLogin.TabIndex = 2
        Me.lblOutLogin.TabStop = True
        Me.lblOutLogin.Text = "退出当前账号"
        '
        'frmPhoneVerification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 284)
        Me.Controls.Add(Me.lblOutLogin)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnVerification)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblMsg)
        Me.Name = "frmPhoneVerification"
        Me.Text = "frmLogin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMsg As quameVik.CoreModule.skLabel
    Friend WithEvents btnCancel As quameVik.CoreModule.skButton
    Friend WithEvents btnVerification As quameVik.CoreModule.skButton
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents lblOutLogin As System.Windows.Forms.LinkLabel
End Class
