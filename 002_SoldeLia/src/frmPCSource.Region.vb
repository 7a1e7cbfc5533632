Partial Public Class frmPCSource

    ''' <summary>
    ''' The region of a bitmap's pixels that are not fully transparent, so a window takes the
    ''' outline of its picture.
    ''' </summary>
    Public Shared Function BitmapToRegion(bmp As Bitmap) As Region
        Dim rgn As New Region()
        rgn.MakeEmpty()
        If bmp Is Nothing Then Return rgn
        For y As Integer = 0 To bmp.Height - 1
            Dim x As Integer = 0
            While x < bmp.Width
                While x < bmp.Width AndAlso bmp.GetPixel(x, y).A = 0
                    x += 1
                End While
                Dim start As Integer = x
                While x < bmp.Width AndAlso bmp.GetPixel(x, y).A <> 0
                    x += 1
                End While
                If x > start Then rgn.Union(New Rectangle(start, y, x - start, 1))
            End While
        Next
        Return rgn
    End Function

    ''' <summary>
    ''' Keeps the window's parts in place when its size changes.
    ''' </summary>
    Private Sub RegisterResize()
        AddHandler Me.Resize, Sub(sender, e) Me.ChangePosition(0)
    End Sub

End Class
