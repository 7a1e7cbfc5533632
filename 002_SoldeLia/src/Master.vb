''' <summary>
''' The signed-in session of the program: the account socket and the user it signed in. The
''' sign-in window sets both; the windows that serve the user read them.
''' </summary>
Public NotInheritable Class Master

    Private Sub New()
    End Sub

    Public Shared Property Socket As AirSocket

    Public Shared Property User As AirUser

End Class
