' A dialog telling the user that their account session was ended on this computer. Its message
' depends on the AirKnockOutType given to the constructor. Part of the message is a link that
' opens a fixed login page in the system's default handler. OK and Cancel close the dialog with
' the matching DialogResult, and Enter acts as OK.
Imports System.Windows.Forms
Imports quameVik.Core

Public Class frmKnockOut
    Inherits frmPngBase

    Public ReadOnly Property FormType() As AirKnockOutType

    Public Sub New(ByVal knockoutType As AirKnockOutType)
        Me.InitializeComponent()
        Me.FormType = knockoutType
    End Sub
    Protected Overrides Sub SetInterface()

        Me.Text = LanguageTextHelper.GetText("knockout_caption")
        Me.btnOK.Text = LanguageTextHelper.GetText("btnOK", "OK")
        Me.btnCancel.Text = LanguageTextHelper.GetText("btnCancel", "Cancel")

    End Sub

    Protected Overrides Sub InitControls()
        ' The first 25 characters of lnkMsg become a link that carries the login page address as
        ' its data.
        Me.lnkMsg.Links.Add(0, 25, "https://www.castservice.example/modules/member/login.php")
        Me.lnkMsg.LinkBehavior = LinkBehavior.HoverUnderline

        ' LoginConflict gets the signed-in-elsewhere text, and any other value gets the signed-out
        ' text.
        If Me.FormType = AirKnockOutType.LoginConflict Then
            Me.lnkMsg.Text = LanguageTextHelper.GetText("knockout_msg", "Check your account online: it signed in on another computer.")
        Else
            Me.lnkMsg.Text = LanguageTextHelper.GetText("request_knockout_msg", "Check your account online: this computer was signed out of it.")
        End If

    End Sub

    Private Sub lnkMsg_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMsg.LinkClicked
        Dim url As String
        Dim item As LinkLabel.Link = e.Link
        ' LinkData is the string stored in InitControls, and Process.Start opens it with the
        ' shell's default handler.
        url = CType(item.LinkData, String)

        System.Diagnostics.Process.Start(url)

    End Sub


    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmKnockOut_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.btnOK.PerformClick()
        End If
    End Sub

    Private Sub btnmini_Click(sender As Object, e As System.EventArgs) Handles btnmini.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

End Class
