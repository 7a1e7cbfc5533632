Partial Class frmNoDisturbMessageBox

    ''' <summary>
    ''' The user's answer: how the app's notifications are shown from now on.
    ''' </summary>
    Public Property NotificationsMode As NotificationSetupResult

    ''' <summary>
    ''' Takes the answer and ends the box with OK, the result ShowMessageBox hands back.
    ''' </summary>
    Private Sub SetNotificationsMode(mode As NotificationSetupResult)
        NotificationsMode = mode
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
