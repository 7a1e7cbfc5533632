''' <summary>
''' Text look-up by key, for the controls that call Languages.Trim: the text of the key in the
''' loaded language file (or defaultText where the file lacks it), without surrounding white space.
''' </summary>
Public NotInheritable Class Languages

    Private Sub New()
    End Sub

    Public Shared Function Trim(key As String, Optional defaultText As String = Nothing) As String
        Return LanguageTextHelper.GetText(key, If(defaultText, key)).Trim()
    End Function

End Class
