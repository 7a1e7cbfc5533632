' A form built on frmPngBase that serves one Android AirDevice, supplied to its constructor and
' kept for the form's lifetime. Its events cover screenshots, saving, rotation, volume, locking,
' scrolling, zoom, full screen and the menu, and outside code subscribes to them. RefreshAction
' reads the device's granted actions, and shared members take a device explicitly rather than
' using the instance field.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Public Class frmShortcutKeyActionMenu
    Inherits frmPngBase
    ''' <summary>
    ''' The device given to the constructor; RefreshAction dereferences it, so it must be assigned
    ''' before any refresh.
    ''' </summary>
    Dim dev As quameVik.Android.AirDevice
    Sub New(dev As quameVik.Android.AirDevice)
        InitializeComponent()
        ' Set after InitializeComponent, so any value the designer code assigns to this inherited
        ' offset is replaced with 15,15.
        _LocationEx = New Point(15, 15)
        Me.dev = dev
        ' Runs last because it reads dev.ActionAuthority; calling it before Me.dev = dev would
        ' dereference Nothing.
        RefreshAction()
    End Sub
    Public Sub RefreshAction()
        ' The granted actions are read from the device on each call instead of being cached in a
        ' field, so dev and its ActionAuthority must both be non-Nothing here.
        Dim actins = dev.ActionAuthority.GrantActions
    End Sub

    ''' <summary>
    ''' Shared, so this and the next two members work from the device argument and never touch an
    ''' instance's dev field.
    ''' </summary>
    Shared Function NewActionMenu(dev As quameVik.Android.AirDevice) As frmActionMenu
    End Function
    Shared Sub RemoveActionMenu(dev As quameVik.Android.AirDevice)
    End Sub
    Shared Function GetActionMenu(dev As quameVik.Android.AirDevice) As frmActionMenu
    End Function

    Public Property HideAction As ActionMenuType
    Private ReadOnly Property IsVirtualDisplay As Boolean
        Get

        End Get
    End Property
    Private ReadOnly Property IsCamera As Boolean
        Get

        End Get
    End Property
    Event HideActionChanged As EventHandler
    Event ScreenshotClick As EventHandler
    Event SaveAsClick As EventHandler
    Event OpenFolder As EventHandler
    Event SaveToClip As EventHandler
    Event TranscribeClice As EventHandler
    Event InputClick As EventHandler
    ''' <summary>
    ''' SwitchDefinition carries ScreenshotDefinitionEventArgs; every other event declared here,
    ''' FullClick included, uses plain EventHandler with EventArgs.
    ''' </summary>
    Event SwitchDefinition As EventHandler(Of ScreenshotDefinitionEventArgs)
    Event ShowQuality As EventHandler
    Event AmendRotate As EventHandler
    Event VolumnDown As EventHandler
    Event LockScreen As EventHandler
    Event TopDown As EventHandler
    Event BottomUp As EventHandler
    Event ZoomIn As EventHandler
    Event ZoomOut As EventHandler
    Event MenuClick As EventHandler
    Private Sub btnScreenshot_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub smiSaveAs_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub smiOpenFolder_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub smiSaveToClip_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tsmiQuality_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnRotate_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnVolumn_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnLock_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnDefinition_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnVideo_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnScreenshot_MoreClick(sender As Object, e As EventArgs)

    End Sub
    Private Sub frmActionMenu_Deactivate(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnVideo_MoreClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub frmActionMenu_VisibleChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnQuality_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnZoomOut_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnZoomIn_Click(sender As Object, e As EventArgs)

    End Sub

    Public Sub ForbidHandle(blnForbidHandle As Boolean)


    End Sub
    Public Sub UserTranscribe(blnUserTranscribe As Boolean)
    End Sub

    Public Sub EnabledTranscribe(blnEnabledTranscribe As Boolean)

    End Sub
    ''' <summary>
    ''' Definition and SwitchQuality both take a ScreenshotDefinition from the caller.
    ''' </summary>
    Public Sub Definition(quality As quameVik.Android.ScreenshotDefinition)
    End Sub

    Event FullClick As EventHandler
    Public Sub SwitchQuality(quality As quameVik.Android.ScreenshotDefinition)

    End Sub
    ''' <summary>
    ''' Public read/write state that sits beside the FullClick event declared above.
    ''' </summary>
    Public Property IsInFullScreen As Boolean
        Get

        End Get
        Set(value As Boolean)

        End Set
    End Property
    Private Sub frmActionMenu_Resize(sender As Object, e As EventArgs)

    End Sub
    Private Sub BtnMenu_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub BtnFull_Paint(sender As Object, e As EventArgs)

    End Sub
End Class
