<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHandover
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
        Me.btnMini = New quameVik.Components.tbButton()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.btnSwitch = New quameVik.Components.tbButton()
        Me.pnlScreen = New quameVik.CoreModule.skPanel()
        Me.lblSwitch = New quameVik.CoreModule.skLabel()
        Me.SkPanel1 = New quameVik.CoreModule.skPanel()
        Me.SuspendLayout()
        '
        'btnMini
        '
        Me.btnMini.BackColor = System.Drawing.Color.Transparent
        Me.btnMini.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMini.Image = Global.SoldeLia.My.Resources.Form.MIni
        Me.btnMini.ImageActive = Nothing
        Me.btnMini.Location = New System.Drawing.Point(337, 11)
        Me.btnMini.Name = "btnMini"
        Me.btnMini.Size = New System.Drawing.Size(16, 16)
        Me.btnMini.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnMini.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.btnMini.TabIndex = 4
        Me.btnMini.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.Image = Global.SoldeLia.My.Resources.Form.Close
        Me.btnClose.ImageActive = Nothing
        Me.btnClose.Location = New System.Drawing.Point(368, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(16, 16)
        Me.btnClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnClose.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.btnClose.TabIndex = 5
        Me.btnClose.TabStop = False
        '
        'btnSwitch
        '
        Me.btnSwitch.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSwitch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSwitch.ForeColor = System.Drawing.Color.White
        Me.btnSwitch.Location = New System.Drawing.Point(305, 36)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(126, 22)
        Me.btnSwitch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnSwitch.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.btnSwitch.TabIndex = 7
        Me.btnSwitch.TabStop = False
        Me.btnSwitch.Visible = False
        '
        'pnlScreen
        '
        Me.pnlScreen.BackColor = System.Drawing.Color.White
        Me.pnlScreen.Location = New System.Drawing.Point(0, 60)
        Me.pnlScreen.Name = "pnlScreen"
        Me.pnlScreen.Size = New System.Drawing.Size(400, 0)
        Me.pnlScreen.TabIndex = 8
        '
        'lblSwitch
        '
        Me.lblSwitch.AutoSize = True
        Me.lblSwitch.BackColor = System.Drawing.Color.Transparent
        Me.lblSwitch.DrawType = quameVik.CoreModule.skLabel.LabelDrawType.None
        Me.lblSwitch.Font = New System.Drawing.Font("微软雅黑", 12.0!)
        Me.lblSwitch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(167, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(167, Byte), Integer))
        Me.lblSwitch.Location = New System.Drawing.Point(223, 38)
        Me.lblSwitch.Name = "lblSwitch"
        Me.lblSwitch.Size = New System.Drawing.Size(76, 21)
        Me.lblSwitch.TabIndex = 10
        Me.lblSwitch.Text = "切换手机>"
        Me.lblSwitch.Visible = False
        '
        'SkPanel1
        '
        Me.SkPanel1.Location = New System.Drawing.Point(0, 60)
        Me.SkPanel1.Name = "SkPanel1"
        Me.SkPanel1.Size = New System.Drawing.Size(200, 100)
        Me.SkPanel1.TabIndex = 11
        '
        'frmHandover
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 219)
        Me.Controls.Add(Me.lblSwitch)
        Me.Controls.Add(Me.pnlScreen)
        Me.Controls.Add(Me.btnSwitch)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMini)
        Me.Controls.Add(Me.SkPanel1)
        Me.MaximumSize = New System.Drawing.Size(600, 279)
        Me.MinimumSize = New System.Drawing.Size(400, 219)
        Me.Name = "frmHandover"
        Me.Text = "frmHandover"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnMini As quameVik.Components.tbButton
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents btnSwitch As quameVik.Components.tbButton
    Friend WithEvents pnlScreen As quameVik.CoreModule.skPanel
    Friend WithEvents lblSwitch As quameVik.CoreModule.skLabel
    Friend WithEvents SkPanel1 As quameVik.CoreModule.skPanel
End Class
