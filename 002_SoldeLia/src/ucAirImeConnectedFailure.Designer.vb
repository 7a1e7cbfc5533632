<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAirImeConnectedFailure
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picLoadingFailure = New System.Windows.Forms.PictureBox()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblConnectedFailure = New System.Windows.Forms.Label()
        Me.btnRetry = New quameVik.Components.tbButton()
        CType(Me.picLoadingFailure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'picLoadingFailure
        '
        Me.picLoadingFailure.Location = New System.Drawing.Point(333, 95)
        Me.picLoadingFailure.Name = "picLoadingFailure"
        Me.picLoadingFailure.Size = New System.Drawing.Size(93, 67)
        Me.picLoadingFailure.TabIndex = 0
        Me.picLoadingFailure.TabStop = False
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlMain.Controls.Add(Me.lblConnectedFailure)
        Me.pnlMain.Controls.Add(Me.btnRetry)
        Me.pnlMain.Location = New System.Drawing.Point(0, 169)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(758, 62)
        Me.pnlMain.TabIndex = 1
        '
        'lblConnectedFailure
        '
        Me.lblConnectedFailure.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblConnectedFailure.Font = New System.Drawing.Font("Microsoft YaHei UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblConnectedFailure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblConnectedFailure.Location = New System.Drawing.Point(0, 0)
        Me.lblConnectedFailure.Name = "lblConnectedFailure"
        Me.lblConnectedFailure.Size = New System.Drawing.Size(758, 62)
        Me.lblConnectedFailure.TabIndex = 1
        Me.lblConnectedFailure.Text = "Operation timeout, please try again:"
        Me.lblConnectedFailure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRetry
        '
        Me.btnRetry.Location = New System.Drawing.Point(733, 6)
        Me.btnRetry.Name = "btnRetry"
        Me.btnRetry.Size = New System.Drawing.Size(22, 11)
        Me.btnRetry.TabIndex = 2
        '
        'ucAirImeConnectedFailure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.picLoadingFailure)
        Me.Name = "ucAirImeConnectedFailure"
        Me.Size = New System.Drawing.Size(755, 480)
        CType(Me.picLoadingFailure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents picLoadingFailure As System.Windows.Forms.PictureBox
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblConnectedFailure As System.Windows.Forms.Label
    Friend WithEvents btnRetry As quameVik.Components.tbButton
End Class
