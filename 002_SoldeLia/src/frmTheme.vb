''' <summary>
''' The colours of the program's windows.
''' </summary>
Public NotInheritable Class frmTheme

    Private Shared ReadOnly mDefaultTheme As New frmTheme()

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property DefaultTheme As frmTheme
        Get
            Return mDefaultTheme
        End Get
    End Property

    ''' <summary>
    ''' The light background of window bodies.
    ''' </summary>
    Public ReadOnly Property BodyLightColor As Color
        Get
            Return Color.FromArgb(245, 246, 248)
        End Get
    End Property

End Class
