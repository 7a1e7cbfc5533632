<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucNotSupportDevice
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.picHintImage = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlSeparateLine = New System.Windows.Forms.Panel()
        DirectCast(Me.picHintImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picHintImage
        '
        Me.picHintImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picHintImage.Image = Global.SoldeLia.My.Resources.Resources.not_support
        Me.picHintImage.Location = New System.Drawing.Point(254, 80)
        Me.picHintImage.Name = "picHintImage"
        Me.picHintImage.Size = New System.Drawing.Size(200, 200)
        Me.picHintImage.TabIndex = 7
        Me.picHintImage.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(264, 316)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(200, 20)
        Me.lblTitle.TabIndex = 8
        Me.lblTitle.Text = "dfafff"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSeparateLine
        '
        Me.pnlSeparateLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlSeparateLine.Location = New System.Drawing.Point(20, 360)
        Me.pnlSeparateLine.Name = "pnlSeparateLine"
        Me.pnlSeparateLine.Size = New System.Drawing.Size(780, 1)
        Me.pnlSeparateLine.TabIndex = 9
        '
        'ucNotSupportDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlSeparateLine)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.picHintImage)
        Me.Name = "ucNotSupportDevice"
        Me.Size = New System.Drawing.Size(720, 410)
        DirectCast(Me.picHintImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picHintImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlSeparateLine As System.Windows.Forms.Panel

End Class
