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


    Private Sub initImages()
    End Sub

    Private Sub SetArrowBackground(ByVal img As Image)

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

    End Sub


    Private Sub DrawArrowGuind()

    End Sub

    Private Sub DrawArrowBackground()

    End Sub


    Private Sub setMouseState(pntCursor As Point, pMouseState As MouseStates)

    End Sub

    Private Sub frmFloatingTransferGuide_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown

    End Sub

    Private Sub frmFloatingTransferGuide_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove


    End Sub

    Private Sub frmFloatingTransferGuide_Click(sender As Object, e As EventArgs) Handles MyBase.Click


    End Sub

    Public Sub BringArrow()

    End Sub

    ''' <summary>
    ''' No Handles clause here, so this runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub tmrShow_Tick(sender As Object, e As EventArgs)


    End Sub

    Public Sub MoveGuide()

    End Sub
    Public Sub HideArrow()

    End Sub

    Private Sub RefreshArrow()

    End Sub

    Private Sub frmFloatingTransferGuide_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ''' <summary>
    ''' No Handles clause here either; it runs only when attached with AddHandler.
    ''' </summary>
    Private Sub tmrHide_Tick(sender As Object, e As EventArgs)

    End Sub

    Public Sub ShowPointOnRight()

    End Sub


    Public Sub ShowPointOnLeft()

    End Sub
End Class
