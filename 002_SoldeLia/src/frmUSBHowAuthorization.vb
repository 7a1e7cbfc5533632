Imports System.Security.Cryptography

Public Class frmUSBHowAuthorization

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' MoveWindow runs on every visibility change, both when the form is shown and when it is
        ' hidden.
        AddHandler Me.VisibleChanged, AddressOf MoveWindow

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub MoveWindow()
    End Sub

    Private Sub frmUSBHowAuthorization_MouseEnter(ByVal sender As Object, ByVal e As MouseEventArgs)

    End Sub
End Class
