Imports System.Drawing.Drawing2D
Imports BrightIdeasSoftware

''' <summary>
''' Overlay for an ObjectListView that has no search results. It holds the message and the image
''' passed to the constructor.
''' </summary>
Public Class EmptySearchResultOverlay
    Implements BrightIdeasSoftware.IOverlay

    ''' <summary>
    ''' No results message.
    ''' </summary>
    Private _strEmptyMsg As String

    ''' <summary>
    ''' Image displayed when results is empty
    ''' </summary>
    Private mImage As Image

    ''' <summary>
    ''' Rectangle image drawn into
    ''' </summary>
    Private mImageRectangle As Rectangle

    ''' <summary>
    ''' Rectangle text drawn into.
    ''' </summary>
    Private mTextRectangle As Rectangle

    ''' <summary>
    ''' Pre-allocated font used to draw overlay text in.
    ''' </summary>
    Private mTextFont As Font

    ''' <summary>
    ''' Rectangle file icon is drawn into.
    ''' </summary>
    Private mFileImageRectangle As Rectangle

    Public Sub New(strEmptyMsg As String, imgEmpty As Image)
        Me._strEmptyMsg = strEmptyMsg
        Me.mImage = imgEmpty
        ' The image area starts as a 100 by 100 square at the origin.
        Me.mImageRectangle = New Rectangle(0, 0, 100, 100)

    End Sub

    ''' <summary>
    ''' Draw this overlay.
    ''' </summary>
    ''' <param name="olv"></param>
    ''' <param name="g"></param>
    ''' <param name="r"></param>
    ''' <remarks></remarks>
    Public Sub Draw(olv As ObjectListView, g As Graphics, r As Rectangle) Implements IOverlay.Draw

        '当r的长宽小于等于0时，返回
        If r.Width <= 0 OrElse r.Height <= 0 Then
            ' A zero or negative width or height leaves no area to paint, so nothing is drawn.
            Return
        End If


    End Sub


End Class
