' Defines a general-purpose modal message box. The OK and No buttons return OK or Cancel through
' DialogResult, while separate buttons minimize or close the window, and the constructor prepares
' minimize-button visibility and mouse dragging.
Imports quameVik.Android
Imports quameVik.Components

Partial Public Class frmMessageBox
    Inherits SoldeLia.frmPngBase

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitMinimizeBox()
        InitMouseMove()
    End Sub

    ''' <summary>
    ''' The minimize button reads this only once, inside the constructor, while it still holds its
    ''' default True.
    ''' </summary>
    Public Property tbMinimizeBox As Boolean = True

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnNO_Click(sender As Object, e As EventArgs)
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub InitMinimizeBox()
        btnMini.Visible = tbMinimizeBox
    End Sub

    Private Sub btnMini_Click(sender As Object, e As MouseEventArgs)
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnClose_Click(sender As Object, e As MouseEventArgs)
        Close()
    End Sub
End Class
