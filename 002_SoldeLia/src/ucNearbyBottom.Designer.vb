<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucNearbyBottom
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
        Me.picScan = New System.Windows.Forms.PictureBox()
        Me.lblSearching = New System.Windows.Forms.Label()
        Me.lblSearchGuide = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'picScan
        '
        Me.picScan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picScan.Image = Global.SoldeLia.My.Resources.Resources.scanner
        Me.picScan.Location = New System.Drawing.Point(89, 18)
        Me.picScan.Name = "picScan"
        Me.picScan.Size = New System.Drawing.Size(20, 20)
        Me.picScan.TabIndex = 2
        Me.picScan.TabStop = False
        '
        'lblSearching
        '
        Me.lblSearching.AutoSize = True
        Me.lblSearching.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearching.ForeColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.lblSearching.Location = New System.Drawing.Point(114, 24)
        Me.lblSearching.Name = "lblSearching"
        Me.lblSearching.Size = New System.Drawing.Size(84, 14)
        Me.lblSearching.TabIndex = 3
        Me.lblSearching.Text = "Searching..."
        '
        'lblSearchGuide
        '
        Me.lblSearchGuide.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblSearchGuide.AutoSize = True
        Me.lblSearchGuide.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchGuide.LinkColor = System.Drawing.Color.Blue
        Me.lblSearchGuide.Location = New System.Drawing.Point(197, 24)
        Me.lblSearchGuide.Name = "lblSearchGuide"
        Me.lblSearchGuide.Size = New System.Drawing.Size(38, 14)
        Me.lblSearchGuide.TabIndex = 4
        Me.lblSearchGuide.TabStop = True
        Me.lblSearchGuide.Text = "Reset"
        Me.lblSearchGuide.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'ucNearbyBottom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSearchGuide)
        Me.Controls.Add(Me.lblSearching)
        Me.Controls.Add(Me.picScan)
        Me.Name = "ucNearbyBottom"
        Me.Size = New System.Drawing.Size(320, 60)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picScan As System.Windows.Forms.PictureBox
    Friend WithEvents lblSearching As System.Windows.Forms.Label
    Friend WithEvents lblSearchGuide As System.Windows.Forms.LinkLabel

End Class
