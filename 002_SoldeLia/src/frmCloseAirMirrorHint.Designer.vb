<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCloseAirMirrorHint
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
        Me.btnDirectClose = New quameVik.Components.tbButton()
        Me.btnKeepAlive = New quameVik.Components.tbButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.txtTitle = New System.Windows.Forms.Label()
        Me.btnClose = New quameVik.Components.tbButton()
        Me.cbNoHint = New quameVik.Components.tbCheckBox()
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
        Me.lblWarning.Text = "Close the {mode} now, or keep it running in the background?"
        '
        'btnDirectClose
        '
        Me.btnDirectClose.Location = New System.Drawing.Point(255, 115)
        Me.btnDirectClose.Name = "btnDirectClose"
        Me.btnDirectClose.Size = New System.Drawing.Size(100, 30)
        Me.btnDirectClose.TabIndex = 3
        Me.btnDirectClose.Text = "Close"
        '
        'btnKeepAlive
        '
        Me.btnKeepAlive.Location = New System.Drawing.Point(145, 115)
        Me.btnKeepAlive.Name = "btnKeepAlive"
        Me.btnKeepAlive.Size = New System.Drawing.Size(100, 30)
        Me.btnKeepAlive.TabIndex = 2
        Me.btnKeepAlive.Text = "Keep running"
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.txtTitle)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(375, 32)
        Me.pnlTop.TabIndex = 5
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(12, 8)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(300, 18)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.Text = "Close"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(345, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(20, 20)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "X"
        '
        'cbNoHint
        '
        Me.cbNoHint.Location = New System.Drawing.Point(20, 120)
        Me.cbNoHint.Name = "cbNoHint"
        Me.cbNoHint.Size = New System.Drawing.Size(120, 20)
        Me.cbNoHint.TabIndex = 4
        Me.cbNoHint.Text = "Don't ask again"
        '
        'frmCloseAirMirrorHint
        '
        Me.ClientSize = New System.Drawing.Size(375, 160)
        Me.Controls.Add(Me.cbNoHint)
        Me.Controls.Add(Me.btnKeepAlive)
        Me.Controls.Add(Me.btnDirectClose)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.picWarning)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmCloseAirMirrorHint"
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents picWarning As PictureBox
    Friend WithEvents lblWarning As Label
    Friend WithEvents btnDirectClose As quameVik.Components.tbButton
    Friend WithEvents btnKeepAlive As quameVik.Components.tbButton
    Friend WithEvents pnlTop As Panel
    Friend WithEvents txtTitle As Label
    Friend WithEvents btnClose As quameVik.Components.tbButton
    Friend WithEvents cbNoHint As quameVik.Components.tbCheckBox
End Class
