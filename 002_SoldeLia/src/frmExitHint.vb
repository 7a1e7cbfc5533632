''' <summary>
''' Dialog that reports the user's choice through DialogResult, one distinct value per button; on a
''' modally shown form, setting DialogResult also closes it. NormalClick passes a button event on to
''' subscribers. Pressing Escape closes and disposes the form directly, without setting a result.
''' </summary>
Public Class frmExitHint
    Inherits frmPngBase


    Public Sub New()
        Me.InitializeComponent()
    End Sub

#Region "private methods"



    Public Event NormalClick As EventHandler

    ''' <summary>
    ''' Passes the original sender and arguments to NormalClick subscribers unchanged.
    ''' </summary>
    Private Sub BtnPaint_Normal(sender As Object, e As EventArgs)
        RaiseEvent NormalClick(sender, e)
    End Sub
#End Region

    ''' <summary>
    ''' Yes ends the program, No keeps it running minimized, the close button leaves it as it is.
    ''' </summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.DialogResult = DialogResult.Yes
    End Sub

    Private Sub btnMinimize_Click(sender As Object, e As EventArgs) Handles btnMinimize.Click
        Me.DialogResult = DialogResult.No
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmExitHint_KeyDown(sender As Object, e As KeyEventArgs)
        ' Close and Dispose are called without setting DialogResult first, so a modal caller
        ' receives the form's default close result instead of one of the three button values.
        If btnClose IsNot Nothing AndAlso e.KeyCode = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
End Class
