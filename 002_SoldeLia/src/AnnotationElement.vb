''' <summary>
''' Provides drawable annotations (rectangle, ellipse, arrow, text and free path) that paint onto
''' whatever Graphics object the caller passes to Draw. The base class holds the shared colour and
''' pen width, and its own Draw does nothing, so only the subclasses produce output. Each subclass
''' stores its geometry when it is constructed and is not changed afterwards. On each Draw call, a
''' subclass creates a pen or brush from the stored colour and width, draws once, and disposes the
''' pen or brush through Using. This lets a caller keep a list of elements and repaint them all in
''' order.
''' </summary>
Public Class AnnotationElementBase
    Implements IAnnotationElement

    Protected mColor As Color
    Protected mWidth As Integer

    Public Overridable Sub Draw(ByVal g As System.Drawing.Graphics) Implements IAnnotationElement.Draw

    End Sub
End Class

Public Class RectangleElement
    Inherits AnnotationElementBase

    Private rectBound As Rectangle

    Public Sub New(ByVal rect As Rectangle, ByVal color As Color, ByVal intWidth As Integer)
        rectBound = rect
        mColor = color
        mWidth = intWidth
    End Sub

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
        Using p As New System.Drawing.Pen(mColor, mWidth)
            g.DrawRectangle(p, rectBound)
        End Using
    End Sub
End Class

Public Class CircleElement
    Inherits AnnotationElementBase

    Private rectBound As Rectangle

    Public Sub New(ByVal circle As Rectangle, ByVal color As Color, ByVal intWidth As Integer)
        rectBound = circle
        mColor = color
        mWidth = intWidth
    End Sub

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
        Using p As New System.Drawing.Pen(mColor, mWidth)
            g.DrawEllipse(p, rectBound)
        End Using
    End Sub

End Class

Public Class ArrowElement
    Inherits AnnotationElementBase

    Private lineBound As Rectangle

    Public Sub New(ByVal line As Rectangle, ByVal color As Color, ByVal intWidth As Integer)
        lineBound = line
        mColor = color
        mWidth = intWidth
    End Sub

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
        Using p As New System.Drawing.Pen(mColor, mWidth)
            ' Adds an arrowhead at the end point of the line; GDI+ custom caps scale with the pen
            ' width, so wider pens give larger heads.
            p.CustomEndCap = New Drawing2D.AdjustableArrowCap(6, 6)
            ' Draws the diagonal from (Left, Top) to (Right, Bottom), with the arrowhead at the
            ' second point. A negative size reverses the direction: X=10, Y=10, Width=-5,
            ' Height=20 gives a line from (10,10) to (5,30).
            g.DrawLine(p, lineBound.Left, lineBound.Top, lineBound.Right, lineBound.Bottom)
        End Using
    End Sub
End Class

Public Class TextElement
    Inherits AnnotationElementBase

    Private rect As RectangleF
    Private strText As String
    Private txtFont As Font

    Public Sub New(ByVal strText As String, ByVal rect As Rectangle, ByVal color As Color, ByVal intWidth As Integer, ByVal sngFontSize As Single)
        Me.strText = strText
        ' Width and height are kept, but Draw uses only X and Y, so text is neither wrapped nor
        ' clipped to the rectangle.
        Me.rect = New RectangleF(rect.X, rect.Y, rect.Width, rect.Height)
        mColor = color
        mWidth = intWidth
        ' This Font constructor measures the size in points; the font is built once per element
        ' and reused on every Draw.
        txtFont = New System.Drawing.Font("Tahoma", sngFontSize, FontStyle.Bold)
    End Sub

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
        Using b As New System.Drawing.SolidBrush(mColor)
            g.DrawString(strText, txtFont, b, rect.X, rect.Y)
        End Using
    End Sub
End Class

Public Class PathElement
    Inherits AnnotationElementBase

    Private path As Drawing2D.GraphicsPath

    Public Sub New(ByVal path As Drawing2D.GraphicsPath, ByVal color As Color, ByVal intWidth As Integer)
        ' Stores a reference to the caller's GraphicsPath, so later changes to that path show up
        ' on the next Draw.
        Me.path = path
        mColor = color
        mWidth = intWidth
    End Sub

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
        Using p As New System.Drawing.Pen(mColor, mWidth)
            g.DrawPath(p, path)
        End Using
    End Sub
End Class
