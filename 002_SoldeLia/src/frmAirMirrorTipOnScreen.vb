' Presents an on-screen tip as a form built on TransparencyForm and exposes it through the
' IAirMirrorTip members. It declares the user32 window-long and layered-window functions, along
' with image and Graphics fields for drawing. Closing goes from CloseTip into a shared helper.
' That helper checks the form's state and, when called from another thread, posts the close to the
' thread that owns the window.
Imports System.Runtime.InteropServices

Public Class frmAirMirrorTipOnScreen
    Inherits TransparencyForm
    Implements IAirMirrorTip

    <DllImport("user32", EntryPoint:="SetWindowLong")>
    Private Shared Function SetWindowLong(ByVal hwnd As IntPtr, ByVal nIndex As Int32, ByVal dwNewLong As UInt32) As UInt32
    End Function

    <DllImport("user32", EntryPoint:="GetWindowLong")>
    Private Shared Function GetWindowLong(ByVal hwnd As IntPtr, ByVal nIndex As Int32) As UInt32
    End Function

    <DllImport("user32", EntryPoint:="SetLayeredWindowAttributes")>
    Private Shared Function SetLayeredWindowAttributes(ByVal hWnd As IntPtr, ByVal crKey As Int32, ByVal bAlpha As Int32, ByVal dwFlags As Int32) As Int32
    End Function

    Dim bmpDot As Image
    Dim bmpOn As Image
    Dim bmpKeyboard As Image
    Dim bmpMore As Image
    Dim bmpAccount As Image
    Dim gX As Graphics
    Dim m_objAirMouse As quameVik.Android.AirMouseHook
    Dim m_rc As Rectangle
    Dim m_strText As String

    Public Sub SetPenetrate()

    End Sub

    Public Sub New()

    End Sub

    Private Sub OnWindowsFormsPaint()
    End Sub

    Private Sub RenderText(ByVal img As Image)
    End Sub

    Private Sub OnWindowsFormsPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
    End Sub

    Private Sub OnTipFormEvent(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Public Property TipLocation As Point Implements IAirMirrorTip.TipLocation
        Get
            Return Nothing
        End Get
        Set(value As Point)
        End Set
    End Property

    Public Property TipDock As DockStyle Implements IAirMirrorTip.TipDock
        Get
            Return Nothing
        End Get
        Set(value As DockStyle)
        End Set
    End Property

    Public Sub SetText(strText As String) Implements IAirMirrorTip.SetText
    End Sub

    Public ReadOnly Property IsTipDisposed As Boolean Implements IAirMirrorTip.IsTipDisposed
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property TipText As String Implements IAirMirrorTip.TipText
        Get
            ' Returns the stored field as it is. Until something assigns m_strText, it holds
            ' Nothing.
            Return m_strText
        End Get
    End Property

    Public Sub CloseTip() Implements IAirMirrorTip.CloseTip
        ' Goes through the shared helper, so the disposed check and the thread check apply the
        ' same way whichever thread calls CloseTip.
        CloseAirForm(Me)
    End Sub

    ''' <summary>
    ''' Closes the form on its own thread; a form already gone is left alone.
    ''' </summary>
    Private Shared Sub CloseAirForm(frm As Form)
        ' A Nothing or already disposed form returns at once. Calling CloseTip again after the
        ' window is gone therefore does nothing, rather than touching a destroyed handle.
        If frm Is Nothing OrElse frm.IsDisposed Then Return
        ' A WinForms form must be closed on the thread that created its handle. InvokeRequired is
        ' True when the caller runs on any other thread.
        If frm.InvokeRequired Then
            ' BeginInvoke queues Close on the owning thread's message loop and returns without
            ' waiting, so CloseTip never blocks the caller. The form actually closes only when
            ' that loop handles the message.
            frm.BeginInvoke(New MethodInvoker(AddressOf frm.Close))
        Else
            ' The caller is already on the owning thread, so Close runs synchronously and finishes
            ' before CloseTip returns.
            frm.Close()
        End If
    End Sub

    Public Sub BringTipToFront() Implements IAirMirrorTip.BringTipToFront
    End Sub

    Public Property TipSize As Size Implements IAirMirrorTip.TipSize
        Get
            Return Nothing
        End Get
        Set(value As Size)
        End Set
    End Property

    Public Property TipWidth As Integer Implements IAirMirrorTip.TipWidth
        Get
            Return 0
        End Get
        Set(value As Integer)
        End Set
    End Property

    Public Property TipHeight As Integer Implements IAirMirrorTip.TipHeight
        Get
            Return 0
        End Get
        Set(value As Integer)
        End Set
    End Property

    Public Property TipCursor As Cursor Implements IAirMirrorTip.TipCursor
        Get
            Return Nothing
        End Get
        Set(value As Cursor)
        End Set
    End Property

    Public Property TipVisible As Boolean Implements IAirMirrorTip.TipVisible
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Event OnTipClicked As EventHandler Implements IAirMirrorTip.OnTipClicked

    Public Sub RefreshTip() Implements IAirMirrorTip.RefreshTip
    End Sub

    Private Sub OnMouseHookEvent(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
End Class
