' Tip control implementing IAirMirrorTip in which SetText is the only member that changes what is
' shown, by writing to lblText. The location, dock, size and cursor members are plain stored
' properties, and the remaining members return fixed values or do nothing.
Imports quameVik.Android
Imports quameVik.CoreFoundation
Imports quameVik.CoreFoundation.Runtime

Public Class ucScreenRecordingTime
    Implements IAirMirrorTip

    Public Event OnTipClicked As EventHandler Implements IAirMirrorTip.OnTipClicked

    Sub New()
        InitializeComponent()
    End Sub

    Public Property TipLocation As Point Implements IAirMirrorTip.TipLocation
    Public Property TipDock As DockStyle Implements IAirMirrorTip.TipDock
    ''' <summary>
    ''' Always reports True, whatever the control's actual state.
    ''' </summary>
    Public ReadOnly Property IsTipDisposed As Boolean Implements IAirMirrorTip.IsTipDisposed
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property TipText As String Implements IAirMirrorTip.TipText
        Get
            Return Nothing
        End Get
    End Property
    Public Sub BringTipToFront() Implements IAirMirrorTip.BringTipToFront

    End Sub

    Public Property TipSize As Size Implements IAirMirrorTip.TipSize
    Public Property TipWidth As Integer Implements IAirMirrorTip.TipWidth
    Public Property TipHeight As Integer Implements IAirMirrorTip.TipHeight
    Public Property TipCursor As Cursor Implements IAirMirrorTip.TipCursor
    ''' <summary>
    ''' The getter always returns True and the setter discards its value, so assigning False does
    ''' not hide the tip.
    ''' </summary>
    Public Property TipVisible As Boolean Implements IAirMirrorTip.TipVisible
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Sub RefreshTip() Implements IAirMirrorTip.RefreshTip

    End Sub

    Public Sub SetText(strText As String) Implements IAirMirrorTip.SetText
        lblText.Text = strText
    End Sub

    Public Sub CloseTip() Implements IAirMirrorTip.CloseTip
    End Sub
End Class
