''' <summary>
''' Preferences of this copy of the program that change which texts and pictures the windows show.
''' </summary>
Public NotInheritable Class UserPrefs

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The program runs as the education edition (other guide pictures and screen names).
    ''' </summary>
    Public Shared Property IsEdu As Boolean = False

End Class
