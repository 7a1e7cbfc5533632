Imports System.ComponentModel

Public Class ucAirImeConnectedFailure

    ''' <summary>
    ''' Event definition
    ''' </summary>
    Public Event Retry As EventHandler

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub btnRetry_Click(sender As Object, e As EventArgs) Handles btnRetry.Click
        ' Passes Me as the sender with no data; listeners decide how to retry.
        RaiseEvent Retry(Me, EventArgs.Empty)
    End Sub

End Class
