''' <summary>
''' Opens web pages outside the program.
''' </summary>
Public NotInheritable Class WebHelper

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Opens the address in the system's browser.
    ''' </summary>
    Public Shared Sub OpenUrlByBrowser(strUrl As String)
        If String.IsNullOrEmpty(strUrl) Then Return
        Try
            Process.Start(strUrl)
        Catch ex As ComponentModel.Win32Exception
        End Try
    End Sub

End Class
