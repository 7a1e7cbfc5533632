Imports SoldeLia.BaseCode
Imports quameVik.Android
Imports SoldeLia.BaseCode.Language
Imports System.Web
Public Class frmKeyboardInput
    Inherits frmPngBase


    ''' <summary>
    ''' One map shared by every window of this type. ReadOnly fixes only the map reference, not its
    ''' contents, so an entry stays until something removes it.
    ''' </summary>
    Private Shared ReadOnly _instances As New Dictionary(Of [String], frmKeyboardInput)

    Public Sub New(ByVal soc As AirSocket, ByVal dev As AirDevice)

    End Sub

    Public Shared Sub ShowKeyboardInput(ByVal soc As AirSocket, ByVal dev As AirDevice)

    End Sub

    Private Sub frmKeyboardInput_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)

    End Sub
    Private Sub btnmini_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub Sync()

    End Sub
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub frmKeyboardInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub
    Private Sub SetInputMode()

    End Sub

    Private Sub frmKeyboardInput_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)

    End Sub
    Private Sub frmKeyboardInput_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

    End Sub

End Class
