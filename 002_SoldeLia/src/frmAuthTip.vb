''' <summary>
''' A tip about a failed sign-in: title, text, an optional "learn more" link to the help page, and
''' OK / Cancel buttons.
''' </summary>
Public Class frmAuthTip
    Inherits tbBaseGuiForm

    Private mLearnMoreUrl As String = ""

    Public Sub New()
        Me.InitializeComponent()
        Me.lnkLearnMore.Text = GetMultiLanguage("learn_more", "Learn more")
    End Sub

    ''' <summary>
    ''' Shows the tip as a dialog and returns how it was closed.
    ''' </summary>
    Public Function ShowMe(ByVal strTitle As String, ByVal strText As String,
                           Optional ByVal strOKText As String = Nothing,
                           Optional ByVal strCancelText As String = Nothing,
                           Optional ByVal blnShowCancel As Boolean = False,
                           Optional ByVal blnShowLearnMore As Boolean = True,
                           Optional ByVal strLearnMoreUrl As String = "",
                           Optional ByVal blnTopMost As Boolean = False) As DialogResult
        Me.Text = strTitle
        Me.lblTitle.Text = strTitle
        Me.lblText.Text = strText
        Me.btnOK.Text = If(strOKText, GetMultiLanguage("btnOK", "OK"))
        Me.btnCancel.Text = If(strCancelText, GetMultiLanguage("btnCancel", "Cancel"))
        Me.btnCancel.Visible = blnShowCancel
        mLearnMoreUrl = If(strLearnMoreUrl, "")
        Me.lnkLearnMore.Visible = blnShowLearnMore AndAlso mLearnMoreUrl.Length > 0
        Me.TopMost = blnTopMost
        Return Me.ShowDialog()
    End Function

    Private Sub lnkLearnMore_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLearnMore.LinkClicked
        Try
            Process.Start(mLearnMoreUrl)
        Catch ex As Exception
            Me.lblText.Text = Me.lblText.Text & vbCrLf & mLearnMoreUrl
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblText = New System.Windows.Forms.Label()
        Me.lnkLearnMore = New System.Windows.Forms.LinkLabel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(20, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(360, 24)
        Me.lblTitle.TabIndex = 0
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(20, 48)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(360, 72)
        Me.lblText.TabIndex = 1
        '
        'lnkLearnMore
        '
        Me.lnkLearnMore.AutoSize = True
        Me.lnkLearnMore.Location = New System.Drawing.Point(20, 126)
        Me.lnkLearnMore.Name = "lnkLearnMore"
        Me.lnkLearnMore.TabIndex = 2
        Me.lnkLearnMore.TabStop = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(290, 156)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 30)
        Me.btnOK.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(190, 156)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 4
        '
        'frmAuthTip
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(400, 200)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.lnkLearnMore)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAuthTip"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents lnkLearnMore As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
