''' <summary>
''' The friends window: the account's friend list (frmFriendListview) in a window of its own.
''' </summary>
Public Class frmFriends
    Inherits tbBaseGuiForm

    Private mFriendList As frmFriendListview

    Public Sub New(ByVal user As AirUser)
        Me.InitializeComponent()
        Me.Text = GetMultiLanguage("friends_caption", "Friends")

        mFriendList = New frmFriendListview(user)
        mFriendList.TopLevel = False
        mFriendList.FormBorderStyle = FormBorderStyle.None
        mFriendList.Dock = DockStyle.Fill
        Me.Controls.Add(mFriendList)
        mFriendList.Show()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmFriends
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(320, 480)
        Me.Name = "frmFriends"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

End Class
