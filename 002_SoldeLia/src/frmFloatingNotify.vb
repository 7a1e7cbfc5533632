Imports quameVik.Components
Imports quameVik.Android
Imports quameVik.Android.Symbol
Imports quameVik.Core
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Notification popup for one AirSocket. It listens to socket events only between load and
''' LoadEmptyFrm.
''' </summary>
Public Class frmFloatingNotify
    Inherits frmAirBase

#Region "Fields"

    Private frmPopGuid As frmFloatingEmptyGuide
    Private Socket As AirSocket

#End Region


#Region "Constructor"

    Public Sub New(ByVal socket As AirSocket)

        ' 此调用是设计器所必需的。

        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.Socket = socket
    End Sub

#End Region

#Region "Public Methods"


    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Each AddHandler here is matched by a RemoveHandler in LoadEmptyFrm. Keep the two lists
        ' in step, since a handler left attached keeps the socket holding this form and calling
        ' into it.
        AddHandler Socket.onNotify, AddressOf tbAirSocket_onNotify
        AddHandler Socket.onRemoveNotify, AddressOf tbAirSocket_onRemoveNotify
        AddHandler Socket.onImage, AddressOf Socket_onImage
        AddHandler Socket.PushFramePreviewEvent, AddressOf Socket_onPushFramePreview
        AddHandler Socket.onDisconnected, AddressOf tbAirSocket_onDisconnected
    End Sub

    Private Sub LoadEmptyFrm()

        ' RemoveHandler detaches only when given the same AddressOf target that was added.
        RemoveHandler Socket.onNotify, AddressOf tbAirSocket_onNotify
        RemoveHandler Socket.onRemoveNotify, AddressOf tbAirSocket_onRemoveNotify
        RemoveHandler Socket.onImage, AddressOf Socket_onImage
        RemoveHandler Socket.PushFramePreviewEvent, AddressOf Socket_onPushFramePreview
        RemoveHandler Socket.onDisconnected, AddressOf tbAirSocket_onDisconnected
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
    End Sub

    Private Sub StartNotifyFloating()
        frmPopGuid = New frmFloatingEmptyGuide
        ' The guide sits 40 px below the popup's top-left corner and is 160 x 60. For example, a
        ' popup at (100, 200) gives (100, 240, 160, 60).
        Dim rectGuid As Rectangle = New Rectangle(Me.Location.X, Me.Location.Y + 40, 160, 60)

        frmPopGuid.BringForm(rectGuid)
    End Sub

    Private Sub HideFloatingNotify()
        ' The null check allows repeated calls. Clearing the field makes the next
        ' StartNotifyFloating create a fresh guide.
        If frmPopGuid IsNot Nothing Then
            frmPopGuid.Close()
            frmPopGuid = Nothing
        End If
    End Sub
#End Region

#Region "Timer"

    Private Sub ChangeBackgroundImages()

    End Sub

#End Region

#Region "Event"

#Region "Socket Event"

    Private Sub tbAirSocket_onDisconnected(sender As Object, e As EventArgs)
        ' A lost connection closes the popup itself.
        Me.Close()
    End Sub


    Private Sub tbAirSocket_onNotify(objAirNotify As AirNotify)
    End Sub

    Private Sub NotifyPanel_Changed(sender As Object, e As EventArgs)
    End Sub

    Private Sub tbAirSocket_onRemoveNotify(sender As Object, e As AirEventArgs)
    End Sub

    Private Sub Socket_onImage(sender As Object, e As AirImageArgs)
    End Sub

    Private Sub Socket_onPushFramePreview(sender As Object, e As EventArgs)
    End Sub

    Private Sub Preview_Stopped(sender As Object, e As EventArgs)
    End Sub
#End Region


#End Region

End Class
