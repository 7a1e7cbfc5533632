''' <summary>
''' The numbered texts of the transfer list: each reads its own name as the key in the loaded
''' language file (LanguageTextHelper).
''' </summary>
Public NotInheritable Class L

    Private Sub New()
    End Sub

    Private Shared Function T(key As String) As String
        Return LanguageTextHelper.GetText(key)
    End Function

    ''' <summary>
    ''' The text with its {0}, {1} ... filled in.
    ''' </summary>
    Public Shared Function I(format As String, ParamArray args As Object()) As String
        Return String.Format(format, args)
    End Function

    Public Shared ReadOnly Property Str1043 As String
        Get
            Return T("Str1043")
        End Get
    End Property

    Public Shared ReadOnly Property Str1221 As String
        Get
            Return T("Str1221")
        End Get
    End Property

    Public Shared ReadOnly Property Str1222 As String
        Get
            Return T("Str1222")
        End Get
    End Property

    Public Shared ReadOnly Property Str1252 As String
        Get
            Return T("Str1252")
        End Get
    End Property

    Public Shared ReadOnly Property Str1508 As String
        Get
            Return T("Str1508")
        End Get
    End Property

    Public Shared ReadOnly Property Str1509 As String
        Get
            Return T("Str1509")
        End Get
    End Property

    Public Shared ReadOnly Property Str1510 As String
        Get
            Return T("Str1510")
        End Get
    End Property

    Public Shared ReadOnly Property Str1511 As String
        Get
            Return T("Str1511")
        End Get
    End Property

    Public Shared ReadOnly Property Str1512 As String
        Get
            Return T("Str1512")
        End Get
    End Property

    Public Shared ReadOnly Property Str2130 As String
        Get
            Return T("Str2130")
        End Get
    End Property

    Public Shared ReadOnly Property Str2131 As String
        Get
            Return T("Str2131")
        End Get
    End Property

    Public Shared ReadOnly Property Str2132 As String
        Get
            Return T("Str2132")
        End Get
    End Property

End Class
