''' <summary>
''' Turns a Unicode code point into the UTF-16 text that shows it (a surrogate pair above U+FFFF).
''' </summary>
Public Class UnicodeUtility

    Public Function ToUTF16(codePoint As Integer) As String
        Return Char.ConvertFromUtf32(codePoint)
    End Function

End Class
