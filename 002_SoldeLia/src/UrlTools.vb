''' <summary>
''' Addresses of the web site, from the server settings (AirSetting).
''' </summary>
Public NotInheritable Class UrlTools

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The web site's address without a closing slash.
    ''' </summary>
    Public Shared Function GetMainUrl() As String
        Return If(AirSetting.UrlOfficialWebsite, "").TrimEnd("/"c)
    End Function

End Class
