''' <summary>
''' Fonts that suit the display language.
''' </summary>
Public NotInheritable Class tbLanguage

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The font at the given size, in a family that can show the display language: for Chinese,
    ''' Japanese and Korean a family installed for that script is taken when there is one;
    ''' otherwise the font's own family stays.
    ''' </summary>
    Public Shared Function GetSuitFont(ByVal font As Font, ByVal size As Single) As Font
        Dim family As String = font.FontFamily.Name
        Dim candidates As String() = Nothing
        Select Case System.Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName
            Case "zh"
                candidates = {"Microsoft YaHei", "Noto Sans CJK SC", "WenQuanYi Micro Hei"}
            Case "ja"
                candidates = {"Meiryo", "Yu Gothic", "Noto Sans CJK JP"}
            Case "ko"
                candidates = {"Malgun Gothic", "Noto Sans CJK KR"}
        End Select
        If candidates IsNot Nothing Then
            Using installed As New System.Drawing.Text.InstalledFontCollection()
                Dim names As New HashSet(Of String)(installed.Families.Select(Function(f) f.Name), StringComparer.OrdinalIgnoreCase)
                Dim found As String = candidates.FirstOrDefault(Function(n) names.Contains(n))
                If found IsNot Nothing Then family = found
            End Using
        End If
        Return New Font(family, size, font.Style, font.Unit)
    End Function

End Class
