''' <summary>
''' Places of the program's windows on the screen.
''' </summary>
Public NotInheritable Class UIDefine

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Where a plate window opens when it has no parent window: a quarter into the work area.
    ''' </summary>
    Public Shared ReadOnly Property DefaultAirPlate As Point
        Get
            Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
            Return New Point(area.Left + area.Width \ 4, area.Top + area.Height \ 4)
        End Get
    End Property

End Class
