<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessageBox
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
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
        Me.btnClose = New quameVik.Components.tbButton()
        Me.btnMini = New quameVik.Components.tbButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblText = New System.Windows.Forms.Label()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.HoverImage = Global.SoldeLia.My.Resources.ImageResource1.btn_NoDisturb_Close_light
        Me.btnClose.Image = Global.SoldeLia.My.Resources.ImageResource1.btn_NoDisturb_Close
        Me.btnClose.Location = New System.Drawing.Point(361, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(39, 28)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "tbButton1"
        '
        'btnMini
        '
        Me.btnMini.BackColor = System.Drawing.Color.Transparent
        Me.btnMini.HoverImage = Global.SoldeLia.My.Resources.ImageResource1.btn_NoDisturb_Min_light
        Me.btnMini.Image = Global.SoldeLia.My.Resources.ImageResource1.btn_NoDisturb_Min
        Me.btnMini.Location = New System.Drawing.Point(322, 0)
        Me.btnMini.Name = "btnMini"
        Me.btnMini.Size = New System.Drawing.Size(39, 28)
        Me.btnMini.TabIndex = 34
        Me.btnMini.Text = "tbButton1"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.BackgroundImage = Global.SoldeLia.My.Resources.ImageResource1.bg_NoDisturb_top
        Me.pnlTop.Controls.Add(Me.btnMini)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(1, 1)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(400, 28)
        Me.pnlTop.TabIndex = 34
        '
        'lblText
        '
        Me.lblText.BackColor = System.Drawing.Color.Transparent
        Me.lblText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.lblText.Location = New System.Drawing.Point(25, 65)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(355, 175)
        Me.lblText.TabIndex = 35
        '
        'frmMessageBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(402, 242)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMessageBox"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents btnMini As quameVik.Components.tbButton
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblText As System.Windows.Forms.Label
End Class
