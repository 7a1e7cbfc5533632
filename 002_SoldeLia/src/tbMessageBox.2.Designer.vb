Imports quameVik.Components

Partial Class tbMessageBox

    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlButtons As Panel
    Friend WithEvents btnOK As tbButton
    Friend WithEvents btnCancel As tbButton
    Friend WithEvents btnClose As tbButton
    Friend WithEvents pbIcon As PictureBox
    Friend WithEvents lblText As Label
    Friend WithEvents btnLink As LinkLabel

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub InitializeComponent()
        Me.pnlButtons = New Panel()
        Me.btnOK = New tbButton()
        Me.btnCancel = New tbButton()
        Me.btnClose = New tbButton()
        Me.pbIcon = New PictureBox()
        Me.lblText = New Label()
        Me.btnLink = New LinkLabel()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = Color.Transparent
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Dock = DockStyle.Bottom
        Me.pnlButtons.Name = "pnlButtons"
        '
        'btnOK
        '
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Cancel"
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Visible = False
        '
        'pbIcon
        '
        Me.pbIcon.BackColor = Color.Transparent
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.TabStop = False
        '
        'lblText
        '
        Me.lblText.BackColor = Color.Transparent
        Me.lblText.Name = "lblText"
        '
        'btnLink
        '
        Me.btnLink.BackColor = Color.Transparent
        Me.btnLink.Name = "btnLink"
        Me.btnLink.Visible = False
        '
        'tbMessageBox
        '
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pbIcon)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.btnLink)
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "tbMessageBox"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
