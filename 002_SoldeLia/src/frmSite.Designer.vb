<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSite
    Inherits SoldeLia.frmAirBase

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
        Me.components = New System.ComponentModel.Container()
        Me.lblInfo = New System.Windows.Forms.LinkLabel()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblInfo.ForeColor = System.Drawing.Color.White
        Me.lblInfo.LinkArea = New System.Windows.Forms.LinkArea(7, 6)
        Me.lblInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblInfo.LinkColor = System.Drawing.Color.DarkGray
        Me.lblInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Padding = New System.Windows.Forms.Padding(30, 27, 0, 0)
        Me.lblInfo.Size = New System.Drawing.Size(178, 105)
        Me.lblInfo.TabIndex = 18
        Me.lblInfo.Text = "Your iPad is not connected. Please help click here to connect your iPad first."
        '
        'picIcon
        '
        Me.picIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picIcon.Image = Global.SoldeLia.My.Resources.ImgRes.icon_warn
        Me.picIcon.Location = New System.Drawing.Point(35, 40)
        Me.picIcon.Margin = New System.Windows.Forms.Padding(0)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(25, 23)
        Me.picIcon.TabIndex = 19
        Me.picIcon.TabStop = False
        '
        'frmSite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(178, 77)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.lblInfo)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmSite"
        Me.Padding = New System.Windows.Forms.Padding(0)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
End Class
