''' <summary>
''' What the web pages of the account server are told about this client.
''' </summary>
Public NotInheritable Class ClientCommon

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The query part naming this desktop client, as the account requests send it.
    ''' </summary>
    Public Shared ReadOnly Property DeviceType As String
        Get
            Return "osd=desktop&cappSrc=win"
        End Get
    End Property

    ''' <summary>
    ''' The help-center page of one article.
    ''' </summary>
    Public Shared Function GetHelpUrl(ByVal articleId As String) As String
        Return AirSetting.UrlHelp & "?id=" & Uri.EscapeDataString(If(articleId, ""))
    End Function

End Class
