' A full-screen balloon tip form on TransparencyForm that callers drive through the IAirMirrorTip
' contract. New calls the designer's InitializeComponent and then SetPenetrate, an order that lets
' SetPenetrate work on a fully built form. The user32 imports cover window-style reads and writes
' and layered-window transparency, while the fields keep images, a Graphics, a mouse hook, a tip
' rectangle and text. Each interface getter returns a constant and each setter and method body is
' empty; the one added step is OnClosing, which defers to the base form.
Imports System.Runtime.InteropServices

Public Class frmFullScreenBalloonTip
    Inherits TransparencyForm
    Implements IAirMirrorTip

    ''' <summary>
    ''' nIndex chooses the window value to replace; the new and returned values are unsigned 32-bit.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SetWindowLong")> _
    Private Shared Function SetWindowLong(ByVal hwnd As IntPtr, ByVal nIndex As Int32, ByVal dwNewLong As UInt32) As UInt32
    End Function

    <DllImport("user32", EntryPoint:="GetWindowLong")> _
    Private Shared Function GetWindowLong(ByVal hwnd As IntPtr, ByVal nIndex As Int32) As UInt32
    End Function

    ''' <summary>
    ''' bAlpha is an opacity from 0 to 255 and crKey a color key; dwFlags decides which of them
    ''' applies.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SetLayeredWindowAttributes")> _
    Private Shared Function SetLayeredWindowAttributes(ByVal hwnd As IntPtr, ByVal crKey As Int32, ByVal bAlpha As Int32, ByVal dwFlags As Int32) As Int32
    End Function

    Private imgItem_Clicked As System.Drawing.Image
    Private imgItem_Disconnect As System.Drawing.Image
    Private imgItem_Exit As System.Drawing.Image
    Private imgItem_Msg As System.Drawing.Image
    Private imgItem_Shot As System.Drawing.Image
    Private g As System.Drawing.Graphics
    Private AirMouseHook As quameVik.Android.AirMouseHook
    Private reclTip As System.Drawing.Rectangle
    Private strTipText As String

    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, once per instance.
    ''' </summary>
    Public Sub SetPenetrate()
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        SetPenetrate()
    End Sub

    Private Sub DrawTip()
    End Sub


    Private Sub DrawBg(ByVal img As Image)
    End Sub

    Private Sub frmTip_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub DrawAll(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Calling the base first lets TransparencyForm and any Closing handlers run and set e.Cancel;
    ''' nothing after the call reads e, so the handlers' choice stands.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
    End Sub

    Private Sub mem()
    End Sub

#Region " IAirMirrorTip "

    ''' <summary>
    ''' Point.Empty, (0,0), is what Nothing gives here, and the setter stores nothing, so an
    ''' assigned location does not come back.
    ''' </summary>
    Public Property TipLocation() As System.Drawing.Point Implements IAirMirrorTip.TipLocation
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Drawing.Point)

        End Set
    End Property

    ''' <summary>
    ''' Nothing maps to DockStyle.None, value 0.
    ''' </summary>
    Public Property TipDock() As System.Windows.Forms.DockStyle Implements IAirMirrorTip.TipDock
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.DockStyle)

        End Set
    End Property

    Public Sub SetText(ByVal strText As String) Implements IAirMirrorTip.SetText

    End Sub

    Public Sub SetBg(ByVal img As Image)
    End Sub

    ''' <summary>
    ''' Always True, so a caller checking it treats this tip as disposed from creation on.
    ''' </summary>
    Public ReadOnly Property IsTipDisposed() As Boolean Implements IAirMirrorTip.IsTipDisposed
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Gives Nothing, not strTipText, so text passed to SetText is not read back here.
    ''' </summary>
    Public ReadOnly Property TipText() As String Implements IAirMirrorTip.TipText
        Get
            Return Nothing
        End Get
    End Property

    Public Sub CloseTip() Implements IAirMirrorTip.CloseTip
    End Sub

    Public Sub BringTipToFront() Implements IAirMirrorTip.BringTipToFront
    End Sub

    ''' <summary>
    ''' Size.Empty, matching the zero that TipWidth and TipHeight return.
    ''' </summary>
    Public Property TipSize() As System.Drawing.Size Implements IAirMirrorTip.TipSize
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Drawing.Size)

        End Set
    End Property

    Public Property TipWidth() As Integer Implements IAirMirrorTip.TipWidth
        Get
            Return 0
        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    Public Property TipHeight() As Integer Implements IAirMirrorTip.TipHeight
        Get
            Return 0
        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    Public Property TipCursor() As System.Windows.Forms.Cursor Implements IAirMirrorTip.TipCursor
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.Cursor)

        End Set
    End Property

    ''' <summary>
    ''' True regardless of the last assigned Value.
    ''' </summary>
    Public Property TipVisible() As Boolean Implements IAirMirrorTip.TipVisible
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    Public Event OnTipClicked As EventHandler Implements IAirMirrorTip.OnTipClicked

    Public Sub RefreshTip() Implements IAirMirrorTip.RefreshTip
    End Sub

#End Region

    ''' <summary>
    ''' Matches EventHandler, so it can be added to any event of that type.
    ''' </summary>
    Private Sub OnGlobalMouseMove(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnGlobalMouseUp(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub


End Class
