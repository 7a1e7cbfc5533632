''' <summary>
''' Keeps the full path of Launcher.exe inside the application folder, built once by a shared
''' initializer, next to shared process-related routines that need no instance.
''' </summary>
Public Class HelperExeManager

    'Launcher.exe路径
    Private Shared m_LauncherPath As String = System.IO.Path.Combine(quameVik.CoreFoundation.Folder.AppFolder, "Launcher.exe")

    Public Shared Sub RestartApp()

    End Sub


    Public Shared Sub KillLauncher()

    End Sub


    Public Shared Sub RegisterProtocol()

    End Sub

    Public Shared Sub RunAppInWinXP(ByVal strExeName As String)

    End Sub

End Class
