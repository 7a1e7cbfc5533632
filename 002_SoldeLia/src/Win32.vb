Imports System.Drawing.Drawing2D

''' <summary>
''' Window-shape helpers of the program, built on System.Drawing so that they work wherever it does.
''' </summary>
Public NotInheritable Class Win32

    Private Sub New()
    End Sub

    ''' <summary>
    ''' A region handle (for Region.FromHrgn) of the rectangle from (left, top) to (right, bottom)
    ''' with corners rounded by ellipses of the given width and height, as gdi32's function of this
    ''' name gives.
    ''' </summary>
    Public Shared Function CreateRoundRectRgn(left As Integer, top As Integer, right As Integer, bottom As Integer, widthEllipse As Integer, heightEllipse As Integer) As IntPtr
        Dim w As Integer = Math.Max(1, Math.Min(widthEllipse, right - left))
        Dim h As Integer = Math.Max(1, Math.Min(heightEllipse, bottom - top))
        Using path As New GraphicsPath()
            path.AddArc(left, top, w, h, 180, 90)
            path.AddArc(right - w, top, w, h, 270, 90)
            path.AddArc(right - w, bottom - h, w, h, 0, 90)
            path.AddArc(left, bottom - h, w, h, 90, 90)
            path.CloseFigure()
            Using rgn As New Region(path), bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
                Return rgn.GetHrgn(g)
            End Using
        End Using
    End Function

End Class
