' MessageControl keeps a string-keyed dictionary of MessageInfo records and offers device-level
' refresh, show and hide calls, plus ShowMessageEvent and HideMessageEvent for listeners. The
' three ShowMessageDevice overloads add, in turn, a loading flag and a seconds count, which match
' the fields of MessageInfo.
Imports quameVik.Android

Partial Public Class MessageControl
    Inherits Object

    Private mDicMessageInfo As Dictionary(Of String, MessageInfo)

    Public Sub New()

    End Sub

    Public Sub RefreshMessageDevice(dev As AirDevice)

    End Sub

    Public Sub ShowMessageDevice(dev As AirDevice, strMessage As String)

    End Sub

    Public Sub ShowMessageDevice(dev As AirDevice, strMessage As String, blnLoading As Boolean)

    End Sub

    Public Sub ShowMessageDevice(dev As AirDevice, strMessage As String, blnLoading As Boolean, inSecond As Integer)

    End Sub

    Public Sub HideMessageDevice(dev As AirDevice)

    End Sub

    Public Event ShowMessageEvent As ShowMessageHandler

    Public Event HideMessageEvent As HideMessageHandler

    Private Sub ShowMessage(messInfo As MessageInfo)

    End Sub

    Private Sub OnTimerTick(sender As Object, e As EventArgs)

    End Sub

    Private Sub HideMessage(messInfo As MessageInfo)

    End Sub

End Class

''' <summary>
''' A plain record with public fields that any caller can set directly. mIsShow is kept as its own
''' flag beside the text, not worked out from it.
''' </summary>
Public Class MessageInfo

    Public mMessage As String

    Public mLoading As Boolean

    Public mSecond As Integer

    Public mIsShow As Boolean

    Public Sub New()

    End Sub

End Class
