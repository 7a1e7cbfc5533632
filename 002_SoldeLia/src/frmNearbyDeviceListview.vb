' Keeps lvwDev in step with NearbyHelper.Devices. Arrivals and removals reported by NearbyHelper
' both lead to OnGotNearbyDevice, which on the UI thread reloads the whole list, hides the loading
' view and tip, and reselects the first device flagged Selected. The Shown event, OnRefresh and
' mCounter_Elapsed call CheckLostConnection in Wifi mode, while search and back recalculate the
' layout and then call ShowTipAndGuide. Double-clicking the list sends chosen files to the
' selected devices.
Imports BrightIdeasSoftware
Imports System.Timers
Imports System.Threading
Imports quameVik.Android
Imports quameVik.Components

''' <summary>
''' Lists the nearby devices held by NearbyHelper in lvwDev. IntiData adds the helper handler and
''' BeforeFormClose removes it, so keep those two in step.
''' </summary>
Public Class frmNearbyDeviceListview
    Inherits frmDeviceListViewBase

    Private mNearby As AirNearbyDevices

#Region " Form "

    Private mGuide1, mGuide2, mGuide3 As frmNeighborInfo
    Dim tbNoNearby As frmNoNearby
    Dim mAlterNickname As frmAlterNickname

    ''' <summary>
    ''' Returns True unconditionally; lvwDev's selection is not consulted.
    ''' </summary>
    Public ReadOnly Property HadSelectedDevice As Boolean
        Get
            Return True
        End Get
    End Property

    Public Sub New(ByVal user As AirUser)
        MyBase.New(user)

        'This call is required by the  Windows Form Designer.
        InitializeComponent()

        ' The object returned by LanguageInterface.Instance() holds a reference to this form
        ' through this handler for as long as it stays attached.
        AddHandler quameVik.CoreFoundation.LanguageInterface.Instance().DisplayLanguageChanged, AddressOf OnLanguageChanged
    End Sub
    Private Sub OnLanguageChanged()
    End Sub
    ''' <summary>
    ''' Each call attaches every handler again, so calling it twice makes each event reach its
    ''' handler twice; OnGotNearbyDevice would then reload the list twice per arrival.
    ''' </summary>
    Protected Overloads Overrides Sub IntiData()
        AddHandler AirFloatingCtrl.OnFriendChanged, AddressOf OnFriendChanged

        HadNearby = NearbyHelper.HadPermission
        AddHandler NearbyHelper.OnNearbyItemsAdded, AddressOf OnNearbyItemAdded
        ' A double-click goes to picMessaging_Click, which opens a file dialog for the selected
        ' devices.
        AddHandler lvwDev.DoubleClick, AddressOf picMessaging_Click
        AddHandler txtSearch.TextChanged, AddressOf Search_TextChanged
        AddHandler NearbyHelper.Nearby.OnNearbyDevicesChanged, AddressOf OnNearbyDevicesChanged
    End Sub
    Dim mblnStop As Boolean
    Dim mblnWarnedNearby As Boolean
    Dim mblnWarning1 As Boolean
    ''' <summary>
    ''' Shared, so one timer serves every instance of this form; Stop in one instance stops it for
    ''' all.
    ''' </summary>
    Shared mCounter As New System.Timers.Timer()
    Protected Overloads Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        'not cancel the close,stop the loading
        pblnCancelClose = False
        mblnStop = True

        RemoveHandler NearbyHelper.OnNearbyItemsAdded, AddressOf OnNearbyItemAdded
        RemoveHandler NearbyHelper.Nearby.OnNearbyDevicesChanged, AddressOf OnNearbyDevicesChanged
    End Sub

    Dim mblnSetedInterFace As Boolean
    Dim mPanel As tbPanel
    Protected Overloads Overrides Sub SetInterface()
        MyBase.SetInterface()

        CreateTip()
        mGuide.Visible = False
        mTip.Visible = False
        ' Becomes True only here, after CreateTip and the hiding of mGuide and mTip;
        ' mDevice_OnNotifyUserUnreadMsgCount does no layout work until then.
        mblnSetedInterFace = True
    End Sub

    Private _isshown As Boolean

    ''' <summary>
    ''' Only resets _isshown; it does not display the form.
    ''' </summary>
    Public Sub ShowMe()
        _isshown = False
    End Sub
#End Region

    Private Sub ShowTipAndGuide()
        ' True when the client area is at most two rows high: with RowHeight 40, a height of 80
        ' gives 80 >= 80 so the tip shows, while 81 does not.
        Dim onlyShowTip = 2 * lvwDev.RowHeight >= lvwDev.ClientRectangle.Height

        If onlyShowTip Then
            mTip.ShowMe()
        End If

        ' Reset on every call, whether or not the tip was shown.
        AirFloatingCtrl.UnReadCount = 0
    End Sub

    Protected Overrides Function CreateListView(imlSmall As ImageList, imlLarge As ImageList, Optional lvw As ObjectListView = Nothing, Optional allowDrag As Boolean = True) As ObjectListView
        Return MyBase.CreateListView(imlSmall, imlLarge, lvw, allowDrag)
    End Function

    'filter the no android device
    Private Sub FilterDevices()
        If lvwDev.Items.Count > 0 Then
            Dim arr = lvwDev.Objects
            Dim blnHadRemove = False
            ' Walks from the last object to the first; each object whose blnFind stays False is
            ' removed, and blnHadRemove records that a removal happened.
            For i = arr.Count - 1 To 0 Step -1
                Dim nd = CType(arr(i), NearbyDevice)
                Dim blnFind = False

                If Not blnFind Then
                    lvwDev.RemoveObject(nd)
                    Thread.Yield()
                    blnHadRemove = True
                End If
            Next


        End If

    End Sub

#Region " Bind data "

#Region " Nearby data "

    Private Sub OnGotNearbyDevice(sender As Object, e As EventArgs)
        ' The shared timer stops as soon as the device list is empty, before the list is reloaded.
        If NearbyHelper.Devices.Count = 0 Then
            mCounter.Stop()
        End If

        ' Any exception from the two InUIThread calls is caught and discarded, so it does not
        ' reach the event that raised this call.
        Try
            ' Replaces every row with the current NearbyHelper.Devices, so rows for removed
            ' devices disappear and new ones appear in one step.
            Me.InUIThread(Sub()
                              lvwDev.SetObjects(NearbyHelper.Devices)
                          End Sub)

            InUIThread(Sub()
                           HideLoading()
                           '提示搜索不到设备后，如果这时候连接上了，要隐藏
                           mTip.Visible = False

                           Dim nearby = NearbyHelper.Devices
                           ' The first device with Selected set, or Nothing when none is set or
                           ' Devices is Nothing; assigning Nothing clears the list's selection.
                           Dim selected = nearby?.Where(Function(o) o.Selected)?.FirstOrDefault
                           lvwDev.SelectedObject = selected
                           lvwDev.RefreshObject(selected)
                       End Sub)
        Catch ex As Exception

        End Try

    End Sub
#End Region

#End Region

    Private Sub OnNearbyAdded()
        ' Moves lvwDev to the top of the form through the UI thread.
        SubCalculateAlignManagerListviewHeight()
    End Sub
    ''' <summary>
    ''' Shows the computers already known and watches for the others.
    ''' </summary>
    Private Sub tbrmNearbyDevicesListview_Pre_Load(sender As Object, e As EventArgs) Handles MyBase.Shown
        OnGotNearbyDevice(sender, e)
        ' Runs after the list is filled, with the same arguments OnRefresh uses.
        CheckLostConnection(AirConnectMode.Wifi, True, True)
    End Sub

    Private Sub mGuide_OnClickSearching(sender As Object, e As EventArgs) Handles mGuide.OnClickSearching
        ' The guide's search action runs the same rescan as a manual refresh.
        OnRefresh()
    End Sub
    Private Sub tbrmNearbyDevicesListview_Pre_ResizeEnd(sender As Object, e As EventArgs)

    End Sub

    Private Sub mCounter_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs)
        ' System.Timers.Timer raises Elapsed on a thread-pool thread unless a SynchronizingObject
        ' is set, so the connection check is marshalled with InUIThread; it runs only while no
        ' device is known.
        If NearbyHelper.Devices.Count = 0 Then
            Me.InUIThread(Sub()
                              CheckLostConnection(AirConnectMode.Wifi, True)
                          End Sub)
        End If
    End Sub

    Private Sub OnNearbyItemAdded(sender As Object, e As EventArgs)
        ' Arrivals take the same full-reload path as removals.
        OnGotNearbyDevice(sender, e)
    End Sub

    ''' <summary>
    ''' A computer that said goodbye leaves the list (arrivals come through OnNearbyItemAdded).
    ''' </summary>
    Private Sub OnNearbyDevicesChanged(sender As Object, e As AirNearbyDevicesChangedEventArgs)
        ' Changes that are not removals are ignored here.
        If e.Removed Then OnGotNearbyDevice(sender, e)
    End Sub
    Private Sub mDevice_OnNotifyUserUnreadMsgCount(sender As Object, e As AirUnreadMsgArgs)
        ' Ignored until SetInterface has run, so layout is not recalculated before the tip and
        ' guide exist.
        If mblnSetedInterFace Then
            InUIThread(Sub()
                           CalculateAlignManagerListviewHeight()
                       End Sub)
        End If
    End Sub

    Private Sub mDevice_OnNotifyWorkUnreadMsgCount(sender As Object, e As AirUnreadMsgArgs)
        InUIThread(Sub()
                   End Sub)

    End Sub


    Private Sub mDevice_OnNearbyDevicesError(sender As Object, e As AirNearbyDevicesErrorEventArgs)


        InUIThread(Sub()


                   End Sub)
    End Sub

    Protected Overrides Sub OnRefresh()
        ' The gateway rescan is requested before the connection check.
        NearbyHelper.RescanNatGateway()

        CheckLostConnection(AirConnectMode.Wifi, True, True)
    End Sub

    Public Sub OnFriendChanged(sender As Object, e As quameVik.Android.AirFriendArgs)
    End Sub


#Region " Mode Choose "

    Public Sub mDeviceControl_OnPhotoLoaded(sender As Object, e As EventArgs)
        InUIThread(Sub()
                       ' Both run in order, so the final Top comes from
                       ' SubCalculateAlignManagerListviewHeight, which sets it to 0.
                       CalculateAlignManagerListviewHeight()
                       SubCalculateAlignManagerListviewHeight()
                   End Sub)
    End Sub

    Private Sub CalculateAlignManagerTopPhoneFrmTop()

        InUIThread(Sub()
                   End Sub)
    End Sub

    Private Sub CalculateManagerListviewTop()
        InUIThread(Sub()
                       ' lvwDev.Top is 42 here but 0 in SubCalculateAlignManagerListviewHeight;
                       ' whichever queued call runs last decides the position.
                       lvwDev.Top = 42
                   End Sub)

    End Sub

#End Region

#Region " ListView Item "

    Protected Overloads Overrides Sub OnItemAdded()
        ' Detaches this method from lvwDev.ItemAdded, so if it was attached there, it runs for the
        ' first added item only.
        RemoveHandler lvwDev.ItemAdded, AddressOf OnItemAdded
    End Sub

    Private Sub picMessaging_Click(sender As Object, e As EventArgs)
        Dim arr = lvwDev.SelectedObjects
        ' Returns before opening the dialog when nothing is selected.
        If arr Is Nothing OrElse arr.Count = 0 Then Exit Sub

        ' The files chosen go to each selected computer.
        Using dlg As New OpenFileDialog With {.Multiselect = True}
            ' Cancelling the dialog sends nothing; Using disposes the dialog on every path.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' Each selected object must be an AirDevice, or the loop's cast throws
            ' InvalidCastException.
            For Each dev As AirDevice In arr
                SendFiles(dev, dlg.FileNames)
            Next
        End Using
    End Sub


    Private Sub SubCalculateAlignManagerListviewHeight()
        InUIThread(Sub()
                       lvwDev.Top = 0
                   End Sub)
    End Sub
#End Region

    Protected Overrides Sub OnSearch()
        ' An empty search text returns at once, so no layout work or tip check happens.
        If SearchText() = "" Then Exit Sub

        CalculateWithTip()

        lvwDev.AdjustSize(Me.Height)
        lvwDev.AdjustSize()

        ShowTipAndGuide()
    End Sub
    Protected Overrides Sub OnBack()
        ' Same steps as OnSearch, except the list top is fixed at 42 instead of being resized.
        CalculateWithTip()

        CalculateManagerListviewTop()

        ShowTipAndGuide()
    End Sub
    Private Sub OnBackClicked(sender As Object, e As EventArgs)
        OnBack()
    End Sub

    Protected Overrides Sub lvw_BeforeSorting(sender As Object, e As BeforeSortingEventArgs)
    End Sub

    ''' <summary>The nearby list gives way to the main window's device list.</summary>
    Protected Overrides Sub OnClickViewList()
        Me.Close()
    End Sub
    Private Sub mvwDevice_Scroll(sender As Object, e As ScrollEventArgs)
    End Sub


End Class
