''' <summary>
''' Where the program's web services are: read from the server settings file (key service_server),
''' so they point wherever that file says.
''' </summary>
Public NotInheritable Class NetworkServicesInfo

    Public Shared ReadOnly Property Current As New NetworkServicesInfo()

    Private Sub New()
    End Sub

    ''' <summary>
    ''' This client's id on the servers: its platform number.
    ''' </summary>
    Public Shared ReadOnly Property APP_CLINET_ID As String
        Get
            Return AirGlobal._intPlatform.ToString()
        End Get
    End Property

    ''' <summary>
    ''' Host (and port) of the web service that serves the program's pages, such as the feedback page.
    ''' </summary>
    Public ReadOnly Property ServiceServer As String
        Get
            Return AirSetting.GetServerSetting("www.remotedesk.example", "service_server")
        End Get
    End Property

End Class
