<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoNearby
    Inherits quameVik.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.picNoNearby = New System.Windows.Forms.PictureBox()
        Me.lblNoNearby = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTogetherAirDroid = New System.Windows.Forms.Label()
        Me.btnFacebook = New System.Windows.Forms.PictureBox()
        Me.btnGoogle = New System.Windows.Forms.PictureBox()
        Me.btnTwitter = New System.Windows.Forms.PictureBox()
        CType(Me.picNoNearby, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.btnFacebook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnGoogle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnTwitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picNoNearby
        '
        Me.picNoNearby.BackColor = System.Drawing.Color.Transparent
        Me.picNoNearby.Image = Global.SoldeLia.My.Resources.Resources.NoFriendIcon
        Me.picNoNearby.Location = New System.Drawing.Point(101, 33)
        Me.picNoNearby.Name = "picNoNearby"
        Me.picNoNearby.Size = New System.Drawing.Size(60, 60)
        Me.picNoNearby.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picNoNearby.TabIndex = 0
        Me.picNoNearby.TabStop = False
        '
        'lblNoNearby
        '
        Me.lblNoNearby.AutoSize = True
        Me.lblNoNearby.Location = New System.Drawing.Point(93, 111)
        Me.lblNoNearby.Name = "lblNoNearby"
        Me.lblNoNearby.Size = New System.Drawing.Size(135, 12)
        Me.lblNoNearby.TabIndex = 4
        Me.lblNoNearby.Text = "No other devices nearby"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblTogetherAirDroid)
        Me.Panel1.Controls.Add(Me.btnFacebook)
        Me.Panel1.Controls.Add(Me.btnGoogle)
        Me.Panel1.Controls.Add(Me.btnTwitter)
        Me.Panel1.Location = New System.Drawing.Point(0, 140)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(320, 100)
        Me.Panel1.TabIndex = 8
        '
        'lblTogetherAirDroid
        '
        Me.lblTogetherAirDroid.BackColor = System.Drawing.Color.Transparent
        Me.lblTogetherAirDroid.Location = New System.Drawing.Point(40, 0)
        Me.lblTogetherAirDroid.Name = "lblTogetherAirDroid"
        Me.lblTogetherAirDroid.Size = New System.Drawing.Size(240, 20)
        Me.lblTogetherAirDroid.TabIndex = 0
        Me.lblTogetherAirDroid.Text = "Tell all your friends about AirDroid"
        Me.lblTogetherAirDroid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFacebook
        '
        Me.btnFacebook.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFacebook.Image = Global.SoldeLia.My.Resources.Resources.Facebook
        Me.btnFacebook.Location = New System.Drawing.Point(41, 22)
        Me.btnFacebook.Name = "btnFacebook"
        Me.btnFacebook.Size = New System.Drawing.Size(50, 50)
        Me.btnFacebook.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnFacebook.TabIndex = 2
        Me.btnFacebook.TabStop = False
        '
        'btnGoogle
        '
        Me.btnGoogle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGoogle.Image = Global.SoldeLia.My.Resources.Resources.goolge_plus
        Me.btnGoogle.Location = New System.Drawing.Point(135, 22)
        Me.btnGoogle.Name = "btnGoogle"
        Me.btnGoogle.Size = New System.Drawing.Size(50, 50)
        Me.btnGoogle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnGoogle.TabIndex = 2
        Me.btnGoogle.TabStop = False
        '
        'btnTwitter
        '
        Me.btnTwitter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTwitter.Image = Global.SoldeLia.My.Resources.Resources.Twitter
        Me.btnTwitter.Location = New System.Drawing.Point(228, 22)
        Me.btnTwitter.Name = "btnTwitter"
        Me.btnTwitter.Size = New System.Drawing.Size(50, 50)
        Me.btnTwitter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnTwitter.TabIndex = 2
        Me.btnTwitter.TabStop = False
        '
        'frmNoNearby
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackImage = Global.SoldeLia.My.Resources.Resources.LeadBoard
        Me.BackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(320, 450)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblNoNearby)
        Me.Controls.Add(Me.picNoNearby)
        Me.Name = "frmNoNearby"
        Me.Text = "frmNoNearby"
        CType(Me.picNoNearby, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.btnFacebook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnGoogle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnTwitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picNoNearby As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoNearby As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTogetherAirDroid As System.Windows.Forms.Label
    Friend WithEvents btnFacebook As System.Windows.Forms.PictureBox
    Friend WithEvents btnGoogle As System.Windows.Forms.PictureBox
    Friend WithEvents btnTwitter As System.Windows.Forms.PictureBox
End Class
