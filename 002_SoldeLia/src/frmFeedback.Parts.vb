Partial Class frmFeedback

    ''' <summary>
    ''' The name of the language the program shows, e.g. "en", for the feedback page.
    ''' </summary>
    Private Function GetLangName() As String
        Return quameVik.CoreFoundation.LanguageInterface.Instance().LanguageString
    End Function

    ''' <summary>
    ''' The text of the program's newest log file; empty when there is none.
    ''' </summary>
    Private Function GetLogData() As String
        Try
            Dim dir As New IO.DirectoryInfo(quameVik.CoreFoundation.Folder.LogFolder)
            Dim newest As IO.FileInfo = dir.GetFiles().OrderByDescending(Function(f) f.LastWriteTimeUtc).FirstOrDefault()
            If newest Is Nothing Then Return ""
            Using reader As New IO.StreamReader(New IO.FileStream(newest.FullName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
                Return reader.ReadToEnd()
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The system's version, put after the program's version.
    ''' </summary>
    Private Function GetPcOsVer() As String
        Return " (" & Environment.OSVersion.VersionString & ")"
    End Function

    ''' <summary>
    ''' Opens the feedback page in the system's web browser as well.
    ''' </summary>
    Private Sub OpenExtralFeedback()
        If String.IsNullOrEmpty(strUrl) Then Return
        Try
            Process.Start(strUrl)
        Catch ex As Exception
            quameVik.CoreFoundation.Common.Log("Feedback failed." & ex.Message)
        End Try
    End Sub

End Class
