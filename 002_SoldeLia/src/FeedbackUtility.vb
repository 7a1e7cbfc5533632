''' <summary>
''' What a feedback report carries besides the user's text.
''' </summary>
Public NotInheritable Class FeedbackUtility

    Private Sub New()
    End Sub

    ''' <summary>
    ''' A description of this PC and program, appended to the log data of a report.
    ''' </summary>
    Public Shared Function GetFeedbackData() As String
        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine()
        sb.AppendLine("app=" & Application.ProductVersion)
        sb.AppendLine("os=" & Environment.OSVersion.VersionString)
        sb.AppendLine("clr=" & Environment.Version.ToString())
        sb.AppendLine("64bit=" & Environment.Is64BitProcess.ToString())
        Return sb.ToString()
    End Function

End Class
