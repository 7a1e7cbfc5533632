Imports System.Drawing.Drawing2D
Imports System.Security.Permissions
Imports System.Windows.Forms

Imports SoldeLia.ScreenHelper
Imports quameVik.Android
Imports quameVik.Components

Imports Interop.tbWinGDI

Partial Public Class frmFloatingTransferGuide : Inherits TransparencyForm
    ''' <summary>
    ''' InitializeComponent must run before initImages so the designer fields, including picArrow,
    ''' are assigned before any image setup.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        initImages()
    End Sub

#Region "   Fields   "

    Private imgBlue As Image
    Private imgRed As Image

    Private imgBlueReverse As Image
    Private imgRedReverse As Image

    Private imgArrowArrow As Image
    Private grpArrow As Graphics

    Private msMouseState As MouseStates
    Private rectOldBounds As Rectangle
    Private frmArrow As frmFloatingGuideArrow

    Private blnAutoShow As Boolean
    Private blnMouseShow As Boolean

#End Region


    ''' <summary>
    ''' The guide's pictures: a bubble telling to drop files, with its tip on the left (blue, red
    ''' under the mouse); the reverse ones have the tip on the right.
    ''' </summary>
    Private Sub initImages()
        imgBlue = DrawBubble(Color.FromArgb(28, 160, 230))
        imgRed = DrawBubble(Color.FromArgb(230, 80, 80))
        imgBlueReverse = New Bitmap(imgBlue)
        imgBlueReverse.RotateFlip(RotateFlipType.RotateNoneFlipX)
        imgRedReverse = New Bitmap(imgRed)
        imgRedReverse.RotateFlip(RotateFlipType.RotateNoneFlipX)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        SetArrowBackground(imgBlue)
    End Sub

    Private Function DrawBubble(ByVal clr As Color) As Bitmap
        Dim bmp As New Bitmap(Me.ClientSize.Width, Me.ClientSize.Height)
        Using g As Graphics = Graphics.FromImage(bmp), br As New SolidBrush(clr)
            g.Clear(Color.White)
            g.FillRectangle(br, 10, 0, bmp.Width - 10, bmp.Height)
            g.FillPolygon(br, {New Point(0, bmp.Height \ 2), New Point(10, bmp.Height \ 2 - 8), New Point(10, bmp.Height \ 2 + 8)})
            g.DrawString(GetMultiLanguage("floating_transfer_guide", "Drop files here"), SystemFonts.DefaultFont, Brushes.White, New RectangleF(12, 4, bmp.Width - 14, bmp.Height - 8))
        End Using
        Return bmp
    End Function

    Private Sub SetArrowBackground(ByVal img As Image)
        Me.BackgroundImage = img
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The guide is a TransparencyForm, so it is a layered window; the designer makes it
    ''' borderless, TopMost and manually positioned, so callers must set its location.
    ''' </summary>
    Private Sub picArrow_Paint(sender As Object, e As PaintEventArgs) Handles picArrow.Paint


    End Sub

    Private Sub frmFloatingTransferGuide_MouseUp(sender As Object, e As EventArgs) Handles MyBase.MouseUp


    End Sub

    Private Sub frmFloatingTransferGuide_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        setMouseState(Cursor.Position, MouseStates.MouseLeave)
    End Sub


    Private Sub DrawArrowGuind()

    End Sub

    Private Sub DrawArrowBackground()

    End Sub


    ''' <summary>The bubble turns red while the mouse is over it.</summary>
    Private Sub setMouseState(pntCursor As Point, pMouseState As MouseStates)
        If msMouseState = pMouseState Then Return
        msMouseState = pMouseState
        Dim blnLeft As Boolean = (Me.BackgroundImage Is imgBlue OrElse Me.BackgroundImage Is imgRed)
        If pMouseState = MouseStates.MouseLeave Then
            SetArrowBackground(If(blnLeft, imgBlue, imgBlueReverse))
        Else
            SetArrowBackground(If(blnLeft, imgRed, imgRedReverse))
        End If
    End Sub

    Private Sub frmFloatingTransferGuide_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown

    End Sub

    Private Sub frmFloatingTransferGuide_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        setMouseState(Cursor.Position, MouseStates.MouseHover)
    End Sub

    ''' <summary>A click tells the guide was seen: it goes.</summary>
    Private Sub frmFloatingTransferGuide_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        Me.Close()
    End Sub

    ''' <summary>The arrow stands above the floating button and points down at it.</summary>
    Public Sub BringArrow()
        Dim fb As frmFloatingButton = frmFloatingButton.Instance
        If fb Is Nothing Then Return
        If frmArrow Is Nothing OrElse frmArrow.IsDisposed Then frmArrow = New frmFloatingGuideArrow()
        ' Over the part of the button that is on the screen.
        Dim rect As Rectangle = Rectangle.Intersect(fb.Bounds, Screen.FromControl(fb).Bounds)
        If rect.IsEmpty Then rect = fb.Bounds
        frmArrow.Location = New Point(rect.Left + (rect.Width - frmArrow.Width) \ 2, fb.Top - frmArrow.Height)
        If Not frmArrow.Visible Then frmArrow.Show()
        frmArrow.BringToFront()
    End Sub

    ''' <summary>
    ''' No Handles clause here, so this runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub tmrShow_Tick(sender As Object, e As EventArgs)


    End Sub

    ''' <summary>
    ''' Places the guide beside the floating button, on the side of the screen with more room,
    ''' and the arrow above it.
    ''' </summary>
    Public Sub MoveGuide()
        Dim fb As frmFloatingButton = frmFloatingButton.Instance
        If fb Is Nothing Then Return
        Dim rect As Rectangle = Screen.FromControl(fb).WorkingArea
        If fb.Left + fb.Width \ 2 < rect.Left + rect.Width \ 2 Then ShowPointOnRight() Else ShowPointOnLeft()
        RefreshArrow()
    End Sub

    Public Sub HideArrow()
        If frmArrow IsNot Nothing AndAlso Not frmArrow.IsDisposed Then frmArrow.Hide()
    End Sub

    Private Sub RefreshArrow()
        If frmArrow IsNot Nothing AndAlso frmArrow.Visible Then BringArrow()
    End Sub

    Private Sub frmFloatingTransferGuide_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If frmArrow IsNot Nothing Then frmArrow.Close()
        frmArrow = Nothing
    End Sub

    ''' <summary>
    ''' No Handles clause here either; it runs only when attached with AddHandler.
    ''' </summary>
    Private Sub tmrHide_Tick(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>The guide stands right of the floating button, its tip pointing left at it.</summary>
    Public Sub ShowPointOnRight()
        Dim fb As frmFloatingButton = frmFloatingButton.Instance
        SetArrowBackground(imgBlue)
        If fb IsNot Nothing Then Me.Location = New Point(fb.Right, fb.Top + (fb.Height - Me.Height) \ 2)
    End Sub

    ''' <summary>The guide stands left of the floating button, its tip pointing right at it.</summary>
    Public Sub ShowPointOnLeft()
        Dim fb As frmFloatingButton = frmFloatingButton.Instance
        SetArrowBackground(imgBlueReverse)
        If fb IsNot Nothing Then Me.Location = New Point(fb.Left - Me.Width, fb.Top + (fb.Height - Me.Height) \ 2)
    End Sub
End Class
