<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBindingDevice
    Inherits SoldeLia.frmPngBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picWarning = New System.Windows.Forms.PictureBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.btnCancel = New quameVik.Components.tbButton()
        Me.btnBinding = New quameVik.Components.tbButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.txtTitle = New System.Windows.Forms.Label()
        Me.btnClose = New quameVik.Components.tbButton()
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'picWarning
        '
        Me.picWarning.Location = New System.Drawing.Point(20, 45)
        Me.picWarning.Name = "picWarning"
        Me.picWarning.Size = New System.Drawing.Size(24, 24)
        Me.picWarning.TabIndex = 0
        Me.picWarning.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.Location = New System.Drawing.Point(52, 45)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(300, 50)
        Me.lblWarning.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(145, 115)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 2
        '
        'btnBinding
        '
        Me.btnBinding.Location = New System.Drawing.Point(255, 115)
        Me.btnBinding.Name = "btnBinding"
        Me.btnBinding.Size = New System.Drawing.Size(100, 30)
        Me.btnBinding.TabIndex = 3
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.txtTitle)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(375, 32)
        Me.pnlTop.TabIndex = 4
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(12, 8)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(300, 18)
        Me.txtTitle.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(345, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(20, 20)
        Me.btnClose.TabIndex = 1
        '
        'frmBindingDevice
        '
        Me.ClientSize = New System.Drawing.Size(375, 160)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Controls.Add(Me.btnBinding)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.picWarning)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmBindingDevice"
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents picWarning As PictureBox
    Friend WithEvents lblWarning As Label
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents btnBinding As quameVik.Components.tbButton
    Friend WithEvents pnlTop As Panel
    Friend WithEvents txtTitle As Label
    Friend WithEvents btnClose As quameVik.Components.tbButton
End Class
