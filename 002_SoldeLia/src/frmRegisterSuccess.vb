''' <summary>
''' The page shown in the main window once a new account is registered; its button goes on to the
''' home page.
''' </summary>
Public Class frmRegisterSuccess
    Inherits tbBaseGuiForm

    Public Sub New()
        Me.InitializeComponent()
        Me.lblMsg.Text = GetMultiLanguage("register_success", "Your account is ready.")
        Me.btnOK.Text = GetMultiLanguage("register_success_continue", "Continue")
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If MainForm.Instance IsNot Nothing Then
            MainForm.Instance.ShowForm(GetType(frmMain))
        Else
            Me.Close()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.lblMsg.Location = New System.Drawing.Point(20, 40)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(360, 60)
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(130, 120)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(140, 36)
        Me.btnOK.TabIndex = 1
        '
        'frmRegisterSuccess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(400, 200)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmRegisterSuccess"
        Me.Text = "frmRegisterSuccess"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button

End Class
