<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgCenterDeviceUpdate
    Inherits quameVik.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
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
        Me.components = New System.ComponentModel.Container()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.picNoMessage = New System.Windows.Forms.PictureBox()
        Me.lblHowToUpdate = New quameVik.Components.tbLabel()
        Me.SuspendLayout()
        '
        'lblUpdate
        '
        Me.lblUpdate.AutoSize = True
        Me.lblUpdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblUpdate.Location = New System.Drawing.Point(117, 163)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(72, 17)
        Me.lblUpdate.TabIndex = 0
        Me.lblUpdate.Text = "Update app"
        '
        'picNoMessage
        '
        Me.picNoMessage.Image = Global.SoldeLia.My.Resources.Resources.no_message
        Me.picNoMessage.Location = New System.Drawing.Point(254, 65)
        Me.picNoMessage.Name = "picNoMessage"
        Me.picNoMessage.Size = New System.Drawing.Size(152, 110)
        Me.picNoMessage.TabIndex = 1
        Me.picNoMessage.TabStop = False
        '
        'lblHowToUpdate
        '
        Me.lblHowToUpdate.AutoSize = True
        Me.lblHowToUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline)
        Me.lblHowToUpdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblHowToUpdate.GUID = "482697d3-c6c7-45bf-b096-2b4ead118af4"
        Me.lblHowToUpdate.IsTranslate = True
        Me.lblHowToUpdate.Location = New System.Drawing.Point(193, 198)
        Me.lblHowToUpdate.Name = "lblHowToUpdate"
        Me.lblHowToUpdate.Size = New System.Drawing.Size(79, 17)
        Me.lblHowToUpdate.TabIndex = 2
        Me.lblHowToUpdate.TextContent = "How to Update?"
        '
        'frmMsgCenterDeviceUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 472)
        Me.Controls.Add(Me.lblHowToUpdate)
        Me.Controls.Add(Me.picNoMessage)
        Me.Controls.Add(Me.lblUpdate)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(473, 293)
        Me.Name = "frmMsgCenterDeviceUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMsgCenterDeviceUpdate"
        CType(Me.picNoMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnHowToUpdate As quameVik.Components.tbButton
    Friend WithEvents lblUpdate As Label
    Friend WithEvents picNoMessage As PictureBox
    Friend WithEvents lblHowToUpdate As quameVik.Components.tbLabel
End Class
