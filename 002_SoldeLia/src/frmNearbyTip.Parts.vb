Partial Class frmNearbyTip

    ''' <summary>
    ''' The point on the screen the tip is shown beside (ShowMe places it there).
    ''' </summary>
    Public Property AirPoint As Point

    ''' <summary>
    ''' Shows the tip again (the close button only hides it).
    ''' </summary>
    Public Sub ShowMe()
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(AirPoint.X + 20, AirPoint.Y)
        Me.Visible = True
        Me.BringToFront()
    End Sub

End Class
