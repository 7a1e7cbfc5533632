Imports quameVik.Components

Public Class frmMissCall
    Inherits frmMsgBase

    Sub New(callState As quameVik.Android.AirCallState,
            dev As quameVik.Android.AirDevice,
            soc As quameVik.Android.AirSocket)

    End Sub

    Private Sub InitControls()
    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only when attached with AddHandler.
    ''' </summary>
    Private Sub frmMissCall_LinkClick(sender As Object, e As EventArgs)

    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
    End Sub


End Class
