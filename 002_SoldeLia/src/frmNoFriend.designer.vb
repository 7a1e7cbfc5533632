<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoFriend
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
        Me.lblNoFriend = New System.Windows.Forms.Label()
        Me.picNoFriend = New System.Windows.Forms.PictureBox()
        Me.btnSendMail = New quameVik.Components.tbButton()
        CType(Me.picNoFriend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNoFriend
        '
        Me.lblNoFriend.AutoSize = True
        Me.lblNoFriend.Location = New System.Drawing.Point(98, 111)
        Me.lblNoFriend.Name = "lblNoFriend"
        Me.lblNoFriend.Size = New System.Drawing.Size(125, 12)
        Me.lblNoFriend.TabIndex = 1
        Me.lblNoFriend.Text = "You have no friends here"
        '
        'picNoFriend
        '
        Me.picNoFriend.BackColor = System.Drawing.Color.Transparent
        Me.picNoFriend.Image = Global.SoldeLia.My.Resources.Resources.NoFriendIcon
        Me.picNoFriend.Location = New System.Drawing.Point(101, 33)
        Me.picNoFriend.Name = "picNoFriend"
        Me.picNoFriend.Size = New System.Drawing.Size(60, 60)
        Me.picNoFriend.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picNoFriend.TabIndex = 0
        Me.picNoFriend.TabStop = False
        '
        'btnSendMail
        '
        Me.btnSendMail.BackColor = System.Drawing.Color.Transparent
        Me.btnSendMail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSendMail.Enabled = False
        Me.btnSendMail.Location = New System.Drawing.Point(95, 375)
        Me.btnSendMail.MaximumBack = Global.SoldeLia.My.Resources.Resources.ButtonOK
        Me.btnSendMail.MinimumBack = Global.SoldeLia.My.Resources.Resources.ButtonOFF
        Me.btnSendMail.Name = "btnSendMail"
        Me.btnSendMail.Size = New System.Drawing.Size(130, 35)
        Me.btnSendMail.TabIndex = 5
        Me.btnSendMail.Text = "Send Invitation"
        '
        'frmNoFriend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackImage = Global.SoldeLia.My.Resources.Resources.PopuWindow_White
        Me.BackImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(320, 450)
        Me.Controls.Add(Me.btnSendMail)
        Me.Controls.Add(Me.lblNoFriend)
        Me.Controls.Add(Me.picNoFriend)
        Me.Name = "frmNoFriend"
        Me.Text = "frmNoFriend"
        CType(Me.picNoFriend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNoFriend As System.Windows.Forms.Label
    Friend WithEvents picNoFriend As System.Windows.Forms.PictureBox
    Friend WithEvents btnSendMail As quameVik.Components.tbButton
End Class
