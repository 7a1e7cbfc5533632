''' <summary>
''' Images of the program's resources by name, and the display language they are chosen by.
''' </summary>
Public NotInheritable Class AirResource

    Private Sub New()
    End Sub

    Public Shared Function [Get](ByVal name As String) As Image
        Return TryCast(My.Resources.ResourceManager.GetObject(name), Image)
    End Function

    Public Shared ReadOnly Property GetLangInfo As System.Globalization.CultureInfo
        Get
            Return System.Globalization.CultureInfo.CurrentUICulture
        End Get
    End Property

End Class
