''' <summary>
''' Windows of the account session reached from other windows: the sign-in window and the
''' settings window.
''' </summary>
Public NotInheritable Class AirServer

    Private Sub New()
    End Sub

    Public NotInheritable Class Login

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Brings the sign-in window back (a new one if it was closed).
        ''' </summary>
        Public Shared Sub ShowLoginForm()
            Dim frm As frmLogin = frmLogin.Instance
            If frm Is Nothing OrElse frm.IsDisposed Then
                frm = New frmLogin()
            End If
            frm.ShowLoginWithoutSound()
        End Sub

    End Class

    Public NotInheritable Class Settings

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Opens the settings window of the signed-in session over the main window; nothing
        ''' happens before sign-in.
        ''' </summary>
        Public Shared Sub ShowSetting()
            Dim app As quameVik.Components.IApplication = frmMain.MsgCenter
            If app Is Nothing Then Return
            frmSettings.ShowSettings(app, MainForm.Instance)
        End Sub

    End Class

End Class
