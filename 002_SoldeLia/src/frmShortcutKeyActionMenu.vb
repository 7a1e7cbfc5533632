' Relays the buttons and menu items of a per-device shortcut toolbar as public events and keeps a
' shared cache of one frmActionMenu per device serial number. Each click handler re-raises its own
' event with the bound AirDevice as sender, so one subscriber can serve several toolbars and tell
' the devices apart. Quality changes are re-raised as SwitchDefinition with this form as sender.
' The cache is shared by every instance and is filled by NewActionMenu, cleared by
' RemoveActionMenu and read by GetActionMenu.
Imports quameVik.Android

Public Class frmShortcutKeyActionMenu
    Inherits frmPngBase
    Private WithEvents _aDev As AirDevice

    ''' <summary>
    ''' Keyed by AirDevice.SerialNo; an entry set to Nothing means the menu was removed but the key
    ''' stays.
    ''' </summary>
    Private Shared _actionMenuList As Dictionary(Of String, frmActionMenu)
    Private lastHideAction As ActionMenuType
    Private lastEnabledTranscribe As Nullable(Of Boolean)
    Private lastUserTranscribe As Nullable(Of Boolean)
    Private iFullScreen As Boolean

    ''' <summary>
    ''' Runs once before any shared member is used, so the cache exists even when no toolbar has
    ''' been constructed.
    ''' </summary>
    Shared Sub New()
        _actionMenuList = New Dictionary(Of String, frmActionMenu)
    End Sub

    ''' <summary>
    ''' The device stored here becomes the sender of every click event raised below.
    ''' </summary>
    Public Sub New(dev As quameVik.Android.AirDevice)
        _aDev = dev
    End Sub

    Public Sub RefreshAction()
    End Sub

    ''' <summary>
    ''' The check is repeated inside the lock so that two callers who both miss the first check
    ''' still create only one menu for the serial. Two calls for the same device return the same
    ''' instance, and after RemoveActionMenu the next call builds a new one.
    ''' </summary>
    Public Shared Function NewActionMenu(dev As quameVik.Android.AirDevice) As frmActionMenu
        If _actionMenuList.ContainsKey(dev.SerialNo) = False OrElse _actionMenuList(dev.SerialNo) Is Nothing Then
            SyncLock _actionMenuList
                If _actionMenuList.ContainsKey(dev.SerialNo) = False OrElse _actionMenuList(dev.SerialNo) Is Nothing Then
                    _actionMenuList(dev.SerialNo) = New frmActionMenu(dev)
                End If
            End SyncLock
        End If

        Return _actionMenuList(dev.SerialNo)
    End Function

    ''' <summary>
    ''' Sets the entry to Nothing instead of removing the key, so NewActionMenu's Is Nothing test
    ''' triggers a rebuild later; an unknown serial is ignored.
    ''' </summary>
    Public Shared Sub RemoveActionMenu(dev As quameVik.Android.AirDevice)
        If _actionMenuList.ContainsKey(dev.SerialNo) = True AndAlso _actionMenuList(dev.SerialNo) IsNot Nothing Then
            _actionMenuList(dev.SerialNo) = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing both for a serial never added and for one cleared by RemoveActionMenu, and
    ''' never creates a menu.
    ''' </summary>
    Public Shared Function GetActionMenu(dev As quameVik.Android.AirDevice) As frmActionMenu
        If _actionMenuList.ContainsKey(dev.SerialNo) = False Then Return Nothing
        Return _actionMenuList(dev.SerialNo)
    End Function

    ''' <summary>
    ''' Passes through to btnFull.HasShowInInterface; the form stores no separate copy.
    ''' </summary>
    Public Property HideAction As ActionMenuType
        Get
            Return btnFull.HasShowInInterface
        End Get
        Set
            btnFull.HasShowInInterface = Value
        End Set
    End Property

    Public Property IsInFullScreen As Boolean

    Public Event HideActionChanged As EventHandler
    Public Event ScreenshotClick As EventHandler
    Public Event SaveAsClick As EventHandler
    Public Event OpenFolder As EventHandler
    Public Event SaveToClip As EventHandler
    Public Event TranscribeClice As EventHandler
    Public Event InputClick As EventHandler
    Public Event SwitchDefinition As EventHandler(Of ScreenshotDefinitionEventArgs)
    Public Event ShowQuality As EventHandler
    Public Event AmendRotate As EventHandler
    Public Event VolumnDown As EventHandler
    Public Event LockScreen As EventHandler
    Public Event TopDown As EventHandler
    Public Event BottomUp As EventHandler
    Public Event ZoomIn As EventHandler
    Public Event ZoomOut As EventHandler
    Public Event MenuClick As EventHandler
    Public Event FullClick As EventHandler

    ''' <summary>
    ''' Subscribers receive the device, not the button, as sender; the same pattern holds for the
    ''' handlers that follow.
    ''' </summary>
    Private Sub AmendRotate_Click(sender As Object, e As EventArgs)
        RaiseEvent AmendRotate(_aDev, e)
    End Sub

    Private Sub Volumn_Click(sender As Object, e As EventArgs)
        RaiseEvent VolumnDown(_aDev, e)
    End Sub

    Private Sub Lock_Click(sender As Object, e As EventArgs)
        RaiseEvent LockScreen(_aDev, e)
    End Sub

    Private Sub TopDown_Click(sender As Object, e As EventArgs)
        RaiseEvent TopDown(_aDev, e)
    End Sub

    Private Sub BottomUp_Click(sender As Object, e As EventArgs)
        RaiseEvent BottomUp(_aDev, e)
    End Sub

    Private Sub ZoomIn_Click(sender As Object, e As EventArgs)
        RaiseEvent ZoomIn(_aDev, e)
    End Sub

    Private Sub ZoomOut_Click(sender As Object, e As EventArgs)
        RaiseEvent ZoomOut(_aDev, e)
    End Sub

    Private Sub Menu_Click(sender As Object, e As EventArgs)
        RaiseEvent MenuClick(_aDev, e)
    End Sub

    Private Sub FullScreen_Click(sender As Object, e As EventArgs)
        RaiseEvent FullClick(_aDev, e)
    End Sub

    Private Sub Screenshot_Click(sender As Object, e As EventArgs)
        RaiseEvent ScreenshotClick(_aDev, e)
    End Sub

    Private Sub smiSaveAs_Click(sender As Object, e As EventArgs)
        RaiseEvent SaveAsClick(_aDev, e)
    End Sub

    Private Sub smiOpenFolder_Click(sender As Object, e As EventArgs)
        RaiseEvent OpenFolder(_aDev, e)
    End Sub

    Private Sub smiSaveToClip_Click(sender As Object, e As EventArgs)
        RaiseEvent SaveToClip(_aDev, e)
    End Sub

    Private Sub btnVideo_Click(sender As Object, e As EventArgs)
        RaiseEvent TranscribeClice(_aDev, e)
    End Sub

    Private Sub btnInput_Click(sender As Object, e As EventArgs)
        RaiseEvent InputClick(_aDev, e)
    End Sub

    Public Sub ForbidHandle(blnForbidHandle As Boolean)

    End Sub

    Public Sub UserTranscribe(blnUserTranscribe As Boolean)

    End Sub

    Public Sub EnabledTranscribe(blnEnabledTranscribe As Boolean)

    End Sub

    ''' <summary>
    ''' Same effect as SwitchQuality: both wrap the given quality in ScreenshotDefinitionEventArgs
    ''' and raise SwitchDefinition with this form as sender.
    ''' </summary>
    Public Sub Definition(quality As quameVik.Android.ScreenshotDefinition)
        RaiseEvent SwitchDefinition(Me, New SoldeLia.ScreenshotDefinitionEventArgs(quality))

    End Sub

    Public Sub SwitchQuality(quality As quameVik.Android.ScreenshotDefinition)
        RaiseEvent SwitchDefinition(Me, New SoldeLia.ScreenshotDefinitionEventArgs(quality))

    End Sub

    ''' <summary>
    ''' Unlike the other click handlers, sender is this form and the arguments are Nothing, so
    ''' handlers must not read e.
    ''' </summary>
    Private Sub btnQuality_Click(sender As Object, e As EventArgs)
        RaiseEvent ShowQuality(Me, Nothing)
    End Sub

    Private Sub CTRLSpace_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CTRLX_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CTRLA_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CTRLZ_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CTRLV_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CTRLC_Click(sender As Object, e As EventArgs)

    End Sub
End Class
