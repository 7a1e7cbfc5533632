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

    ''' <summary>The hint (shown modal, with no button) goes away when clicked.</summary>
    Private Sub frmUSBHowAuthorization_Click(sender As Object, e As EventArgs) Handles Me.Click
        Me.Close()
    End Sub
End Class
