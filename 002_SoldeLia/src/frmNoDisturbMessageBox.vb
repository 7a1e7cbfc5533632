' Defines a confirmation dialog whose OK, Cancel and close buttons end a modal showing. The close
' button has two handlers told apart by argument type: one sets Cancel, the other simply calls
' Close.
Imports quameVik.Android

Public Class frmNoDisturbMessageBox
    Inherits SoldeLia.frmPngBase

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs)
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Calling Close without a DialogResult makes a modally shown form report Cancel.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As MouseEventArgs)
        Me.Close()
    End Sub

    Private Sub btnMini_Click(sender As Object, e As MouseEventArgs)
        WindowState = FormWindowState.Minimized
    End Sub

    Public Shared Function ShowMessageBox(appInfo As AirAppInfo) As Object
    End Function
End Class
