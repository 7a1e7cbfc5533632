' Wraps a user control behind the IAirMirrorTip interface so callers can drive it like any other
' tip. Docking, visibility, text and disposal go straight to the control's own Dock, Visible,
' IsDisposed and lblText members. Size, width, height and cursor keep no state of their own. A
' click on the text only has an effect while the tip is docked at the top.
Imports quameVik.Components

Public Class ucAirMirrorTipOnScreen
    Implements IAirMirrorTip

    ''' <summary>
    ''' Only stores the value. It does not move the control, so reading it back returns exactly what
    ''' the caller last set.
    ''' </summary>
    Public Property TipLocation As [Point] Implements IAirMirrorTip.TipLocation
    ''' <summary>
    ''' Maps to the control's own Dock, so setting Top here is what turns on click-to-hide in _Hide.
    ''' </summary>
    Public Property TipDock As DockStyle Implements IAirMirrorTip.TipDock
        Get
            Return Me.Dock
        End Get
        Set(value As DockStyle)
            Me.Dock = value
        End Set
    End Property

    Public ReadOnly Property IsTipDisposed As Boolean Implements IAirMirrorTip.IsTipDisposed
        Get
            Return Me.IsDisposed
        End Get
    End Property
    Public ReadOnly Property TipText As String Implements IAirMirrorTip.TipText
        Get
            Return lblText.Text
        End Get
    End Property

    Public Sub BringTipToFront() Implements IAirMirrorTip.BringTipToFront
        Me.BringToFront()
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
            Return Nothing
        End Get
        Set(value As Integer)
        End Set
    End Property
    Public Property TipHeight As Integer Implements IAirMirrorTip.TipHeight
        Get
            Return Nothing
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
            Return Me.Visible
        End Get
        Set(value As Boolean)
            Me.Visible = value
        End Set
    End Property
    Public Sub RefreshTip() Implements IAirMirrorTip.RefreshTip
    End Sub
    Public Sub SetText(strText As String) Implements IAirMirrorTip.SetText
        lblText.Text = strText
    End Sub

    ''' <summary>
    ''' Disposes the control, after which IsTipDisposed returns True. The tip cannot be shown again.
    ''' </summary>
    Public Sub CloseTip() Implements IAirMirrorTip.CloseTip
        Me.Dispose()
    End Sub

    Public Event OnTipClicked As EventHandler Implements IAirMirrorTip.OnTipClicked
    ''' <summary>
    ''' A click on a banner docked at the top hides it.
    ''' </summary>
    Private Sub _Hide(sender As Object, e As EventArgs) Handles lblText.Click
        If TipDock = DockStyle.Top Then
            Visible = False
            ' The sender and the arguments are both Nothing, so a handler cannot tell from them
            ' which tip was clicked.
            RaiseEvent OnTipClicked(Nothing, Nothing)
        End If
    End Sub
End Class
