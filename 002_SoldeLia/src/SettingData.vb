''' <summary>
''' Values of the settings that the web pages are told.
''' </summary>
Public NotInheritable Class SettingData

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The language the pages are shown in: the program's language setting.
    ''' </summary>
    Public Shared ReadOnly Property PageLang As String
        Get
            Return If(AirSetting.Language, "")
        End Get
    End Property

End Class
