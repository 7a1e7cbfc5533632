' Turns a btnClose click and an Escape key press into one NormalClick event, leaving the close or
' exit action to whoever handles it.
Imports System.Windows.Forms
Public Class frmExitHint

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub


    Public Event NormalClick As EventHandler

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RaiseEvent NormalClick(sender, e)
    End Sub

    Private Sub frmExitHint_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Listeners get the KeyEventArgs here rather than a plain EventArgs, so they should
            ' not assume one argument type.
            RaiseEvent NormalClick(sender, e)
        End If
    End Sub

End Class
