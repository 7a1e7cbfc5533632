' Re-raises the button's Click as SendMail, passing the button as sender.
Imports quameVik.Components

Public Class frmNoFriend
    Inherits tbBaseGuiForm
    Public Event SendMail As EventHandler
    Protected Overloads Overrides Sub SetInterface()
        MyBase.SetInterface()
        AddHandler btnSendMail.Click, AddressOf btnSendMail_Click
    End Sub

    Private Sub btnSendMail_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent SendMail(sender, e)
    End Sub
End Class
