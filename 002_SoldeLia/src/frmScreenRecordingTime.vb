' A small form that draws a red dot followed by a line of white text, and exposes itself to other
' code through the IAirMirrorTip interface. Callers pass text through SetText, which stores it and
' invalidates the form, so the Paint handler redraws the dot and the new text. TipLocation reads
' and writes the form's Location, CloseTip closes the form, and IsTipDisposed reports its
' disposal. The constructor builds the designer components and then attaches an AirMouseHook to
' the form.
Imports System.Runtime.InteropServices
Imports quameVik.Components
Imports SoldeLia.iSharer
Imports quameVik.Android
Imports System.ComponentModel

Public Class frmScreenRecordingTime
    Implements IAirMirrorTip

    ''' <summary>
    ''' These declarations bind the user32 window-style and layered-window functions, which take a
    ''' window handle, a style index, or a colour key with an alpha value.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SetWindowLong")> _
    Private Shared Function SetWindowLong(ByVal lWnd As IntPtr, ByVal nIndex As Integer, _
    ByVal lNewValue As UInt32) As UInt32
    End Function

    <DllImport("user32", EntryPoint:="GetWindowLong")> _
    Private Shared Function GetWindowLong(ByVal lWnd As IntPtr, ByVal nIndex As Integer) As UInt32
    End Function

    <DllImport("user32", EntryPoint:="SetLayeredWindowAttributes")> _
    Private Shared Function SetLayeredWindowAttributes(ByVal lWnd As IntPtr, ByVal crKey As Int32, ByVal bAlpha As Int32, ByVal dwFlags As Int32) As Int32
    End Function

    Private _clearImg As Image
    Private _shareImg As Image
    Private _shareImgDisable As Image
    Private _pointerImg As Image
    Private _clearImgDisable As Image
    Private _g As Graphics
    Private _state As MouseStates
    Private _cell As Rectangle
    Private _airMouse As AirMouseHook
    Private _rect As Rectangle
    ''' <summary>
    ''' This holds the text that the Paint handler draws. Only SetText assigns it, so it is Nothing
    ''' until the first call.
    ''' </summary>
    Private _curText As String

    Public Sub SetPenetrate()
    End Sub

    Public Sub New()
        InitializeComponent()
        ' The hook is created after InitializeComponent, so the form's components already exist
        ' when the hook receives the form.
        _airMouse = New AirMouseHook(Me)
    End Sub

    Private Sub BackItemEx_Activated()
    End Sub

    ''' <summary>
    ''' The base method is called, so the Closing event is raised, and closing is not
    ''' cancelled here.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
    End Sub

    Private Sub RefreshBackground()
    End Sub

    Private Sub SetBackground(ByVal image As Image)
    End Sub

    Private Sub SwitchItem_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Antialiasing smooths the ellipse edge only, because TextRenderer draws through GDI and
        ' ignores SmoothingMode.
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' The 10×10 dot spans x 8 to 18, which leaves a 6-pixel gap before the text starts at x
        ' 24.
        e.Graphics.FillEllipse(Brushes.Red, 8, 8, 10, 10)
        TextRenderer.DrawText(e.Graphics, _curText, Me.Font, New Point(24, 6), Color.White)
    End Sub

    Private Sub BackItemEx_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    End Sub

    Public Property TipLocation As Point Implements IAirMirrorTip.TipLocation
        Get
            Return Me.Location
        End Get
        Set(ByVal value As Point)
            Me.Location = value
        End Set
    End Property

    Property TipDock As System.Windows.Forms.DockStyle Implements IAirMirrorTip.TipDock
        Get
            ' Nothing converts to DockStyle.None here, and the setter discards the value it
            ' receives.
            Return Nothing
        End Get
        Set(ByVal value As System.Windows.Forms.DockStyle)
        End Set
    End Property

    Public Sub SetText(ByVal strText As String) Implements IAirMirrorTip.SetText
        _curText = strText
        ' Invalidate only queues a repaint, so the new text appears on the next paint message
        ' rather than at once.
        Me.Invalidate()
    End Sub

    Public ReadOnly Property IsTipDisposed As Boolean Implements IAirMirrorTip.IsTipDisposed
        Get
            Return Me.IsDisposed
        End Get
    End Property

    Public ReadOnly Property TipText As String Implements IAirMirrorTip.TipText
        Get
            Return _curText
        End Get
    End Property

    Public Sub CloseTip() Implements IAirMirrorTip.CloseTip
        ' Close runs OnClosing above, which raises Closing and does not cancel it.
        Me.Close()
    End Sub

    Public Sub BringTipToFront() Implements IAirMirrorTip.BringTipToFront
    End Sub

    Public Property TipSize As Size Implements IAirMirrorTip.TipSize
        Get
            ' Nothing yields Size.Empty, a size of 0 by 0, and assignments to this property are
            ' ignored.
            Return Nothing
        End Get
        Set(ByVal value As Size)
        End Set
    End Property

    Public Property TipWidth As Integer Implements IAirMirrorTip.TipWidth
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property TipHeight As Integer Implements IAirMirrorTip.TipHeight
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property TipCursor As Cursor Implements IAirMirrorTip.TipCursor
        Get
            Return Nothing
        End Get
        Set(ByVal value As Cursor)
        End Set
    End Property

    Public Property TipVisible As Boolean Implements IAirMirrorTip.TipVisible
        Get
            ' This getter returns True whatever the form's actual Visible state is.
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Dim _tipClick As EventHandler
    ''' <summary>
    ''' The accessors are empty, so handlers that are added are not stored, and raising the event
    ''' calls no handler.
    ''' </summary>
    Public Custom Event OnTipClicked As System.EventHandler Implements IAirMirrorTip.OnTipClicked
        AddHandler(ByVal value As EventHandler)
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        End RaiseEvent
    End Event

    Public Sub RefreshTip() Implements IAirMirrorTip.RefreshTip
    End Sub

End Class
