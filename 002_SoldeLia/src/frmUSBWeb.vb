' Hosts a browser page that guides a user through connecting a USB device, and reacts to USB
' events for the devices it tracks. USB notifications enter through OnUsbStateChanged or
' OnUsbChanged, which keep mDeviceStates (device id to USBWebState) up to date. Add and remove
' events go through OnUsbChangedInvoke to HandleUsbChanged, which calls ConnectDevice for
' qualifying air devices; ConnectDevice then picks an action from the stored state. Browser
' navigation keeps mstrUrl and mstrDevId (from the page's taskid parameter) current and runs page
' script once loads finish. Helpers that touch controls re-invoke themselves on the UI thread
' first.
Imports System.Threading
Imports System.Web

Imports quameVik.Android
Imports quameVik.CoreFoundation
Imports quameVik.Components
Imports System.Web.HttpUtility
Imports System.Runtime.InteropServices
Imports selbeLia
Imports selbeLia.WinForms

Public Class frmUSBWeb
    Inherits tbBaseGuiForm

    Private mApplication As quameVik.Components.IApplication
    Private mLanguage As LanguageInterface
    Private mblnReCallScript As Boolean = False
    Private mblnDeviceHadConnected As Boolean = False
    Private mstrDevId As String
    ''' <summary>
    ''' Shared, so every instance of the form reads and writes the same start time and posting flag.
    ''' </summary>
    Public Shared StartTime As Long = 0
    Public Shared HasPostStat As Boolean = False
    Private mDeviceStates As Dictionary(Of String, USBWebState)
    Private mstrUrl As String
    Private mblnIconVisible As Boolean
    Private mThreadConnect As Thread
    Private mThreadPass As Thread
    Private mDeviceCounts As Generic.Dictionary(Of String, Integer)
    Public Sub New(ByVal strUrl As String)
        InitializeComponent()
        ' SetInterface and initData run before mstrUrl is assigned, so neither sees the URL passed
        ' in; DoEvents then lets pending window messages be processed before the constructor
        ' returns.
        SetInterface()
        initData()
        Me.mstrUrl = strUrl
        Application.DoEvents()
    End Sub

    Protected Overrides Sub InitControls()
        ' The link covers only the first "Need help?".Length (10) characters of the label text and
        ' targets the localized help URL.
        Me.lblInfo.Links.Add(0, "Need help?".Length, New Uri(LanguageHelper.GetText("USBDebug_HelpUrl")))
    End Sub

    Private Sub wbFeedback_InitializeRequestHandler(ByVal browser As BrowserTabUserControl)
    End Sub
    Private Sub btnBack_Click(sender As Object, e As EventArgs)
        If wbFeedback.CanGoBack Then
            btnForward.Enabled = True

        Else
            btnBack.Enabled = False
        End If

    End Sub

    Private Sub btnForward_Click(sender As Object, e As EventArgs)
        If wbFeedback.CanGoForward Then
            btnBack.Enabled = True

        Else
            btnForward.Enabled = False
        End If

    End Sub

    Private Sub wbFeedback_Navigated(sender As Object, e As WebNavigatedEventArgs)
        Dim uri = e.Url.ToLower()
        mstrUrl = uri
        Try
            ' The URL was lowercased above, so the key must be lowercase. A missing key gives
            ' Nothing, which VB compares equal to "", so the previous id is kept. A URI that
            ' cannot be parsed throws, and the catch also keeps the old id.
            Dim newDevId = System.Web.HttpUtility.ParseQueryString(New Uri(uri).Query).Item("taskid")
            If newDevId <> "" Then mstrDevId = newDevId
        Catch
        End Try

        ' On the line3 step page, once a task id is known, the handler returns before any script
        ' is run.
        If uri.IndexOf("/201507/usbdebug/line3") >= 0 AndAlso mstrDevId IsNot Nothing AndAlso mstrDevId.Length > 0 Then

            Exit Sub
        End If

        If e.IsLoadingComplete Then
            ' Script runs for any finished load except the offline page. The offline page still
            ' gets script when it is a search-engine result URL containing "q=". For example,
            ' ".../offline.html" alone gets no script.
            If uri.IndexOf("offline.html") < 0 OrElse ((uri.IndexOf("www.google") > -1 OrElse uri.IndexOf("www.baidu") > -1 OrElse uri.IndexOf("www.bing") > -1) AndAlso uri.IndexOf("q=") > -1) Then
                ExecuteScript()
            End If
        End If
    End Sub

    Private Sub wbFeedback_Navigating(sender As Object, e As WebNavigatingEventArgs)
        Dim uri = e.Url.ToLower()
    End Sub

    ''' <summary>
    ''' Only enables the history buttons; nothing here disables them when history becomes
    ''' unavailable.
    ''' </summary>
    Private Sub wbFeedback_LoadingStateChanged(sender As Object, e As LoadingStateChangedEventArgs)
        If wbFeedback.CanGoBack Then
            btnBack.Enabled = True
        End If
        If wbFeedback.CanGoForward Then
            btnForward.Enabled = True
        End If
    End Sub


    Private Sub wbFeedback_OnConsoleMessage(sender As Object, c As String)

    End Sub
    Public Overloads Sub ConnectDevice(ByVal strDeviceID As String, Optional ByVal blnHasAirDevice As Boolean = False, Optional ByVal device As quameVik.Android.AirDevice = Nothing)
        ' Does nothing without a state table or id, or when the caller says the device already has
        ' an air device. An id never recorded is treated as Connect_No_Support, which matches no
        ' case below and so does nothing.
        If Me.mDeviceStates Is Nothing OrElse strDeviceID Is Nothing OrElse blnHasAirDevice Then Return
        Dim connectState = USBWebState.Connect_No_Support
        If Me.mDeviceStates.ContainsKey(strDeviceID) Then
            connectState = Me.mDeviceStates(strDeviceID)
        Else
            connectState = USBWebState.Connect_No_Support
        End If

        Select Case connectState
            ' Only ChangeState can store these two states; AddDeviceState always records
            ' Connect_No_Support.
            Case USBWebState.NEW_Connect_Support
                Me.ConnectSupportDevice(strDeviceID)
            Case USBWebState.Apk_Version_Low
                Me.ShowApkVersionLow(strDeviceID)
        End Select

    End Sub
    Public Sub ChangeState(ByVal strDeviceID As String, state As USBWebState)
        If Me.mDeviceStates Is Nothing Then Me.mDeviceStates = New Generic.Dictionary(Of String, USBWebState)()
        ' Creates the table on first use and overwrites any earlier state for the same id.
        Me.mDeviceStates(strDeviceID) = state
    End Sub
    Private Sub AddDeviceState(a As quameVik.Android.UsbDevice)
        If Me.mDeviceStates Is Nothing Then Me.mDeviceStates = New Generic.Dictionary(Of String, USBWebState)()
        Me.mDeviceStates(a.DeviceId) = USBWebState.Connect_No_Support
    End Sub
    Private Sub RemoveDeviceState(a As quameVik.Android.UsbDevice)
        If Me.mDeviceStates Is Nothing Then Me.mDeviceStates = New Generic.Dictionary(Of String, USBWebState)()
        ' Removing an id that is not present leaves the dictionary unchanged.
        Me.mDeviceStates.Remove(a.DeviceId)
    End Sub
    Private Function FindCurrentDevice(a As quameVik.Android.UsbDevice) As quameVik.Android.UsbDevice
        ' Matches by DeviceId against the application's current device list; returns Nothing when
        ' no device matches.
        Return CType(mApplication.CurrentDevices.Find(Function(p) p.DeviceId = a.DeviceId), quameVik.Android.UsbDevice)
    End Function
#Region "(Obsolete)Connect New Device version>=1.0.4"

    Private Sub ConnectDeviceThread(a As Object)
        Me.ConnectDeviceNew(CType(a, quameVik.Android.UsbDevice))
    End Sub
    Private Sub StartWorkerThread(a As Threading.ParameterizedThreadStart, c As Object)
        ' Aborts a previous connect thread that is still alive, so mThreadConnect tracks at most
        ' one worker at a time.
        If mThreadConnect IsNot Nothing AndAlso mThreadConnect.ThreadState <> Threading.ThreadState.Aborted AndAlso mThreadConnect.ThreadState <> Threading.ThreadState.Stopped Then mThreadConnect.Abort()
        mThreadConnect = New Thread(a)
        mThreadConnect.Start(c)
    End Sub
    Private Sub passDevice(a As Object)
        ShowAuthorizationTip()
        ConnectDeviceNew(CType(a, quameVik.Android.UsbDevice))
    End Sub
    Private Sub wbFeedback_LoadError(ByVal sender As Object, ByVal c As LoadErrorEventArgs)

        ' A network-change error is let through untouched. Every other error cancels the default
        ' handling, and negative error codes switch the browser to the local offline page.
        If c.ErrorText.Contains("ERR_NETWORK_CHANGED") Then
            Return
        End If
        c.Cancel = True
        If c.Errorcode < 0 Then
            wbFeedback.NavigateTo(frmSimpleWeb.GetOfflineHtmlFilePath())
        End If
    End Sub
    Private Sub ShowAuthorizationTip()
        ' Marshals to the UI thread and returns, so the rest of the method always runs on the UI
        ' thread. On Windows 7 or 8 the hint is shown through btnHelp_Win78; otherwise it is shown
        ' directly. Both paths open the same hint form without blocking.
        If Not IsRunOnUIThread() Then
            Invoke(New Action(AddressOf ShowAuthorizationTip))
            Return
        End If
        If Me.Is7to8 OrElse Me.Is7 OrElse Me.Is8 Then
            Me.btnHelp_Win78()
        Else
            Dim frmHow As New frmUSBHowAuthorization()
            frmHow.Show()
        End If
    End Sub
    Private Sub ShowDriverTipWin78()

        btnHelp_Win78()
    End Sub
    Private Sub ShowManualInstallTip()
    End Sub
    Private Sub btnHelp_Click(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ShowManualInstallTip()
    End Sub
    Private Sub btnHelp_Win78()
        If Not IsRunOnUIThread() Then
            Invoke(New Action(AddressOf btnHelp_Win78))
            Return
        End If
        Dim frmHow As New frmUSBHowAuthorization()
        frmHow.Show()
    End Sub
#End Region

#Region "(New)Connect New Device version>=1.0.4"

    Private Sub picIcon_MouseDown(ByVal sender As Object, ByVal e As EventArgs)
        ' Records whether the icon was visible at the moment of the mouse press.
        mblnIconVisible = picIcon.Visible
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs)
        mApplication.ShowManualInstallDriverTip(False)
    End Sub
    Private Sub picOperation_MouseDown(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub picOperation_MouseHover(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Public Sub OnUsbChanged(ByVal sender As Object, ByVal e As UsbDeviceEventArgs)
        Dim deviceNew As quameVik.Android.UsbDevice = e.NewDevice
        Select Case e.ChangeType
            ' A new device always starts as Connect_No_Support; a removal drops its entry and
            ' switches the page to the removed view.
            Case UsbDeviceChangeType.Add
                AddDeviceState(deviceNew)
                LoggerService.Info("[" & deviceNew.ClientID & "] OnUsbChanged")
            Case UsbDeviceChangeType.Edit
            Case UsbDeviceChangeType.Remove

                RemoveDeviceState(deviceNew)
                ShowDeviceRemovedView()
                LoggerService.Info("[" & deviceNew.ClientID & "] OnUsbChanged")
        End Select
    End Sub

    Public Sub OnUsbStateChanged(ByVal sender As Object, ByVal e As UsbDeviceEventArgs)
        Select Case e.ChangeType
            ' Add and remove events go straight to the shared handler; edits are handled inline
            ' below.
            Case UsbDeviceChangeType.Add, UsbDeviceChangeType.Remove
                OnUsbChangedInvoke(sender, e)
                Exit Select
            Case UsbDeviceChangeType.Edit
                Dim device As quameVik.Android.UsbDevice = e.NewDevice
                Dim f As quameVik.Android.UsbDevice = FindCurrentDevice(device)

                ' Removing and then re-adding resets the device's entry to Connect_No_Support.
                ' FindCurrentDevice matches on DeviceId, so both calls act on the same key.
                If f IsNot Nothing Then Me.RemoveDeviceState(f)
                Me.AddDeviceState(device)
                ' An offline edit goes through the shared handler when either the stored device or
                ' the new one is in one of five package states, such as Ok or Need_Restart. There,
                ' the Edit branch of HandleUsbChanged exits at once. Any other edit refreshes
                ' every air device view with Connect_No_Support.
                If e.UsbState = UsbState.Offline AndAlso ((f IsNot Nothing AndAlso (f.PackageState = PackageState.Ok OrElse f.PackageState = PackageState.App_Debug_Mode_Closed OrElse f.PackageState = PackageState.AirDroid_Service_No_Response OrElse f.PackageState = PackageState.AirDroid_Service_Down OrElse f.PackageState = PackageState.Need_Restart)) OrElse (device IsNot Nothing AndAlso (device.PackageState = PackageState.Ok OrElse device.PackageState = PackageState.App_Debug_Mode_Closed OrElse device.PackageState = PackageState.AirDroid_Service_No_Response OrElse device.PackageState = PackageState.AirDroid_Service_Down OrElse device.PackageState = PackageState.Need_Restart))) Then
                    OnUsbChangedInvoke(sender, e)
                Else
                    UpdateDeviceView(device, USBWebState.Connect_No_Support)
                End If
                LoggerService.Info("[" & device.ClientID & "] OnUsbChanged")
        End Select
    End Sub
    Private Sub HandleUsbChanged(e As UsbDeviceEventArgs)
        Select Case e.ChangeType
            Case UsbDeviceChangeType.Add
                ' On add, an air device qualifies when it is offline or its session is complete.
                ' On remove, only offline devices qualify. In both cases the UDID is passed as the
                ' lookup key.
                For Each d As AirDevice In e.UsbDevice.AirDevices
                    'ainda chưa kết nối tới thiết bị
                    If d.State = AirDeviceState.Offline OrElse d.SessionState = SessionState.Complete Then
                        ConnectDevice(d.UDID, False, d)
                        LoggerService.Info("[" & d.UDID & "] OnUsbChangedInvoke Add")
                    End If
                Next
                Exit Select
            Case UsbDeviceChangeType.Edit
                Exit Select
            Case UsbDeviceChangeType.Remove
                For Each d As AirDevice In e.UsbDevice.AirDevices
                    'ainda chưa kết nối tới thiết bị
                    If d.State = AirDeviceState.Offline Then
                        ConnectDevice(d.UDID, False, d)
                        LoggerService.Info("[" & d.UDID & "] OnUsbChangedInvoke Move")
                    End If
                Next
        End Select
    End Sub
    Public Sub OnUsbChangedInvoke(ByVal sender As Object, ByVal e As UsbDeviceEventArgs)
        HandleUsbChanged(e)
    End Sub
    Public Sub UpdateDeviceView(ByVal dev As quameVik.Android.UsbDevice, ByVal state As USBWebState)
        Dim strClientId As String = dev.ClientID
        ' Passes the same state to the view of each air device that belongs to the USB device.
        For Each d As AirDevice In dev.AirDevices
            UpdateAirView(d, state)
        Next
    End Sub
    Private Sub ShowDeviceRemovedView()
        ' Re-runs itself on the UI thread, then shows the icon, calls the page's btnValid() script
        ' and opens the authorization hint.
        If Not IsRunOnUIThread() Then
            Invoke(New Action(AddressOf ShowDeviceRemovedView))
            Return
        End If

        picIcon.Visible = True


        ExecuteScript("btnValid();")
        btnHelp_Win78()
    End Sub
    Private Sub ConnectSupportDevice(ByVal a As Object)
    End Sub
    Private Sub ConnectDeviceNew(ByVal a As quameVik.Android.UsbDevice)
    End Sub
    Private Sub ShowApkVersionLow(ByVal a As Object)
    End Sub

#End Region
    Private Sub OnDriverDownloadInstall(ByVal sender As Object, ByVal e As UsbDriverEventArgs)
    End Sub
    Public Sub OnDoDriverDownloadInstall(ByVal e As UsbDriverEventArgs)
        ' Each guard stops without showing anything. The installer window is opened for mstrDevId,
        ' the id taken from the page's taskid, not for e.DeviceId.
        If mApplication.ConnectUnSupportDevice Then Exit Sub
        If mblnDeviceHadConnected Then Exit Sub
        If (e Is Nothing) OrElse String.IsNullOrEmpty(e.DeviceId) Then Exit Sub
        frmInstallingDriver.ShowInstanceNew(mApplication, Me.mstrDevId)
    End Sub
    Private Sub frmUSBWeb_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
    End Sub
End Class
