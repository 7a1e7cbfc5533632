Partial Class frmHandover

    ''' <summary>
    ''' The colour of the switch and the screen list on the hand-over window.
    ''' </summary>
    Private Shared ReadOnly AirBoxColorChip As Color = Color.FromArgb(200, 200, 200)

    ''' <summary>
    ''' The switch label's colour while the mouse is over it.
    ''' </summary>
    Private Shared ReadOnly AirBoxColorChipHover As Color = Color.FromArgb(167, 167, 167)

    ''' <summary>
    ''' The control of that name inside the window, or Nothing.
    ''' </summary>
    Private Function GetControl(strName As String) As Control
        Dim found() As Control = Me.Controls.Find(strName, True)
        If found.Length = 0 Then Return Nothing
        Return found(0)
    End Function

End Class
