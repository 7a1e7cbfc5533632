' Starts the login form unless another copy of the same executable is already running; in that
' case it only sends a message and no form opens.
Imports quameVik.Android

Module ApplicationEntry
    <STAThread>
    Public Sub Main(ByVal arg() As String)
        If AirHelper.CheckExistOtherInstance(Application.ExecutablePath) Then
            quameVik.CoreFoundation.Common.DoSendMessage(Nothing, "actionReciveBroadcast", "android.intent.action.SCREEN_ON")
        Else
            If arg.Length > 0 Then
                ' The -runapp flag matches in any letter case and sets IsAutoRun before the login
                ' form is created.
                If String.Equals(arg(0), "-runapp", StringComparison.InvariantCultureIgnoreCase) Then
                    Dim start As Integer = 0
                    frmLogin.IsAutoRun = True
                End If
            End If
            Application.Run(New frmLogin())
        End If

    End Sub

End Module
