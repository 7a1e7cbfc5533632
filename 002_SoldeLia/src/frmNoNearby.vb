' Wires three share buttons so that each click raises the same Share event. The clicked button is
' passed as sender, and that is the only thing that tells handlers which one was chosen.
Imports quameVik.Components

Public Class frmNoNearby
    Inherits tbBaseGuiForm
    ''' <summary>
    ''' Share carries no platform value of its own, so handlers must inspect sender to tell the
    ''' buttons apart.
    ''' </summary>
    Public Event Share As EventHandler
    Protected Overloads Overrides Sub SetInterface()
        MyBase.SetInterface()
        AddHandler Me.btnGoogle.Click, AddressOf Me.btnGoogle_Click
        AddHandler Me.btnTwitter.Click, AddressOf Me.btnTwitter_Click
        AddHandler btnFacebook.Click, AddressOf btnFacebook_Click
    End Sub

    Private Sub btnFacebook_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Share(sender, e)
    End Sub

    Private Sub btnTwitter_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Share(sender, e)
    End Sub

    Private Sub btnGoogle_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Share(sender, e)
    End Sub
End Class
