Imports quameVik.Android
Imports quameVik.Components

Public Class frmMoreMissCall
    Inherits frmMsgBase

    Sub New(callState As AirCallState,
            dev As AirDevice,
            soc As AirSocket)


    End Sub

    Private Sub InitControls()
    End Sub

    Private Sub btnClearAll_Click(sender As Object, e As EventArgs)


    End Sub

    ''' <summary>
    ''' This has no Handles clause. Once attached, it runs after OnFormClosing, and only if closing
    ''' was not cancelled.
    ''' </summary>
    Private Sub frmMoreMissCall_FormClosed(sender As Object, e As FormClosedEventArgs)
    End Sub

    Private Sub lblMissCount_Click(sender As Object, e As EventArgs)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
    End Sub
End Class
