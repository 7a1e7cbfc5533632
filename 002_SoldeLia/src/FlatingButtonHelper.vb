''' <summary>
''' Where the floating transfer button stands: kept in the INI file (key FlatingButtonLocation),
''' by default at the right edge of the work area, a third of the way down.
''' </summary>
Public NotInheritable Class FlatingButtonHelper

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property CurrentLocation As Point
        Get
            Dim parts As String() = Config.GetValue("FlatingButtonLocation", "").Split(","c)
            Dim x, y As Integer
            If parts.Length = 2 AndAlso Integer.TryParse(parts(0), x) AndAlso Integer.TryParse(parts(1), y) Then
                Return New Point(x, y)
            End If
            Dim area As Rectangle = SystemInformation.WorkingArea
            Return New Point(area.Right - 80, area.Top + area.Height \ 3)
        End Get
    End Property

End Class
