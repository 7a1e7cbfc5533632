' Holds plain event and state data: a gesture with start and end points, type, duration and add-on
' flag; mouse state for a mirrored view; and a UI refresh request with type and rotation.
Option Explicit On

Public Class RemoteSupportGestureEventArgs
    Inherits EventArgs
    Public StartLocation As Point
    Public EndLocation As Point
    Public GestureType As Integer
    Public Duration As Long
    Public IsAddon As Boolean
    ''' <summary>
    ''' Leaves all fields at their defaults so callers can set them one by one.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' isaddon may be omitted and then stays False.
    ''' </summary>
    Public Sub New(startLocation As Point, endLocation As Point, intGestureType As Integer, lngDuration As Long, Optional isaddon As Boolean = False)
        Me.StartLocation = startLocation
        Me.EndLocation = endLocation
        Me.GestureType = intGestureType
        Me.Duration = lngDuration
        Me.IsAddon = isaddon
    End Sub
End Class


Public Class AirMirrorPara
    Public View As Control
    Public SizeImage As Size
    Public IsMouseDown As Boolean
    Public MouseDownLocation As Point
    Public MouseMoveLocation As Point
    Public MouseButton As System.Windows.Forms.MouseButtons
    Public MouseDownTime As Date

    Public Rotate As RotateFlipType
End Class

Public Class RefreshUIArgs
    Inherits EventArgs
    Public Type As RefreshUIType
    Public Rotate As RotateFlipType
End Class
