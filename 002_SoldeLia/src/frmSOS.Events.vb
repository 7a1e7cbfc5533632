' Runs the window that shows this computer's cast share code and then the screen of whichever
' phone casts to it. Every open window sits in a shared registry keyed by its share code and,
' while it mirrors an AirPlay sender, also by the lowercased AirMirror name. The static helpers
' query, hide or close windows through that registry. A new code comes from RefreshCode: a worker
' thread asks the server, SetShareCode re-registers the window under the answer, and StartReceive
' waits on the signalling client, whose callbacks switch between the code panel and the cast
' picture. AirPlay receiver events embed or tear down a mirror window, and FormClosing takes the
' window out of the registry and unhooks the shared events the constructor hooked.
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Threading
Imports quameVik.Android
Imports quameVik.Components
Imports quameVik
Imports quameVik.Android.ApplicationData
Imports System.Runtime.InteropServices

Partial Public Class frmSOS

    ''' <summary>
    ''' The shared constructor runs once before the class is first used, so the registry starts
    ''' empty and a window built before any SetShareCode call is registered under the initial code.
    ''' </summary>
    Shared Sub New()
        mCode = String.Empty
        mShownForms = New Dictionary(Of String, frmSOS)
        mRemoteDevices = New Dictionary(Of String, String)
        mTotalFormCount = 0
    End Sub

#Region "  Var & Event  "

#End Region

#Region " Others "
    ''' <summary>
    ''' These two properties and SetUSBDevice keep no state in the window; each reads or writes
    ''' USBController directly.
    ''' </summary>
    Public ReadOnly Property USBDevices As Dictionary(Of String, AirDevice)
        Get
            Return USBController.USBDevices
        End Get
    End Property
    Public ReadOnly Property USBButtons As List(Of CoreModule.skButton)
        Get
            Return USBController.USBButtons
        End Get
    End Property
    Public Sub SetUSBDevice(devices As List(Of AirDevice))
        USBController.SetDevices(devices)
    End Sub
#End Region

#Region "   Functions   "
    ''' <summary>
    ''' A closing form leaves the registry, so the loop runs over a copy of it.
    ''' </summary>
    Public Shared Sub CloseAll()
        For Each frm As frmSOS In mShownForms.Values.ToList()
            DebugWrite("Call close")
            frm.Close()
        Next
        ' Clear empties the registry even of entries that no FormClosing removed, so afterwards
        ' HasForm answers False for every code.
        mShownForms.Clear()
    End Sub
    Public Shared Sub HideAll()
        ' Only each window's code panel is hidden; the windows stay open and registered, and
        ' iterating Values directly works because nothing here changes the registry.
        For Each frm As frmSOS In mShownForms.Values
            frm.pnlMain.Hide()
        Next
    End Sub
    Public Shared Sub CloseRemote()
        ' Each key of mRemoteDevices is looked up as a registry key and the window under it is
        ' closed; closing edits mShownForms, not mRemoteDevices, so the loop over these keys stays
        ' valid, and mDevice?.CloseConnection runs once per key.
        For Each device As String In mRemoteDevices.Keys
            mShownForms(device)?.Close()
            mDevice?.CloseConnection()
        Next
        mRemoteDevices.Clear()
    End Sub
    Public Shared Function HasForm(strShareCode As String) As Boolean
        ' The code is lowercased first, so "USB" and "usb" both match the lowercased AndroidType
        ' names; those kinds are answered from their fixed keys, NotificationCast always gives
        ' False, and any other value is looked up as a share code with its original casing.
        Select Case strShareCode.ToLower
            Case AndroidType.AirMirror.ToString.ToLower
                Return HasAirPlayForm()
            Case AndroidType.IOS.ToString.ToLower
                Return HasIOSForm()
            ' Both USB kinds go through HasUSBForm(True), that is, the key of AndroidType.USB.
            Case AndroidType.USB.ToString.ToLower, AndroidType.USBAOA.ToString.ToLower
                Return HasUSBForm(True)
            Case AndroidType.NotificationCast.ToString.ToLower
                Return False
        End Select
        Return mShownForms.ContainsKey(strShareCode)
    End Function
    Public Shared Function HasAirPlayForm() As Boolean
        Return mShownForms.ContainsKey(AndroidType.AirMirror.ToString.ToLower)
    End Function
    Public Shared Function HasIOSForm() As Boolean
        Return mShownForms.ContainsKey(AndroidType.IOS.ToString.ToLower)
    End Function
    ''' <summary>
    ''' True picks the USB key, False the USBAOA key.
    ''' </summary>
    Public Shared Function HasUSBForm(blnIsAndroid As Boolean) As Boolean
        Return mShownForms.ContainsKey(If(blnIsAndroid, AndroidType.USB.ToString.ToLower, AndroidType.USBAOA.ToString.ToLower))
    End Function


    ''' <summary>
    ''' Returns the first form whose device ID equals the ID, or Nothing when none does. Each
    ''' form's Device must be set.
    ''' </summary>
    Public Shared Function HasSameDeviceForm(strDeviceID As String) As frmSOS
        Dim frmResult As frmSOS = Nothing
        For Each frm As frmSOS In mShownForms.Values
            If frm.Device.ID = strDeviceID Then
                frmResult = frm
                Exit For
            End If
        Next
        Return frmResult
    End Function
    Public Shared Sub CloseAllAirPlay()
        Dim frm As frmSOS = Nothing
        ' The AirMirror key maps to the window hosting the mirror, since ShowAirPlay registers Me
        ' under it, so this closes that whole window and not only the embedded mirror.
        If mShownForms.TryGetValue(AndroidType.AirMirror.ToString.ToLower, frm) Then
            frm?.Close()
        End If
    End Sub

    ''' <summary>
    ''' True as soon as any registered window's btnTopMost.Tag holds a Boolean, whatever its value;
    ''' a window standing under two keys is checked twice, which does not change the answer.
    ''' </summary>
    Public Shared Function HasTopMoseForm() As Boolean
        For Each item As KeyValuePair(Of String, frmSOS) In mShownForms
            If TypeOf item.Value.btnTopMost.Tag Is Boolean Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Shared Function GetOneOpenedForm() As frmSOS
        ' The AirMirror window wins; otherwise the one highest on screen, with the smallest Top,
        ' so of windows at Top 300 and 120 the one at 120 is returned. With an empty registry
        ' FirstOrDefault yields an empty pair whose Value is Nothing, so the function returns
        ' Nothing.
        Return If(mShownForms.ContainsKey(AndroidType.AirMirror.ToString.ToLower),
            mShownForms(AndroidType.AirMirror.ToString.ToLower), mShownForms.OrderBy(Function(x) x.Value.Top).FirstOrDefault().Value)
    End Function
#End Region

#Region " Form General Event "
    Public Sub New(app As quameVik.Components.IApplication, Optional blnRefreshShareCode As Boolean = False)
        ' This call is required by the Windows Form Designer.
        MyBase.New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mTotalFormCount += 1
        Me.EnableDoubleBuffer(True)
        ' Registers under the current shared code; a second window built while mCode is unchanged
        ' replaces the first one's entry under that key.
        mShownForms(mCode) = Me
        Me.SetCenterLocation
        Me.AddButtonMenu(btnclose)
        Me.btnMax.Hide()
        ' These handlers hang on shared objects that outlive the window; FormClosing removes all
        ' four, without which the events would keep calling a closed window.
        AddHandler AirSetting.SettingsChanged, AddressOf Me.OnSettingsChanged
        AddHandler AirPlay.AirPlay.Started, AddressOf Me.OnAirPlayStarted
        AddHandler AirPlay.AirPlay.Ended, AddressOf Me.OnAirPlayEnded
        AddHandler AirSocket.Instance.AskCanLogout, AddressOf Me.OnLogout
        Me.SetDragControl(Me.pnlTop)
        Me.btnAddForm.Hide()
        Me.picConnectType.Hide()
        ' Only stored here; InitControls reads it to decide whether to fetch a fresh share code.
        mblnRefreshShareCode = blnRefreshShareCode
    End Sub
    Private Sub OnSettingsChanged(sender As Object, e As SettingsChangedEventArgs)
        ' Every kind of settings change refreshes the user info and hides the VIP button before
        ' the AirPlay-status check below.
        OnUserInfoRefresh()
        Me.btnVip.Hide()
        ' The receiver's state (AirPlay.Start / Stop keep it) set in the settings window starts or stops it.
        If e.SettingsType <> SettingsType.AirPlayStatus Then Return
        ' The window handle goes to the receiver as a decimal string.
        If AirSetting.AirPlayState = AirPlayStatus.Visible Then AirPlay.AirPlay.Start(Me.Handle.ToString()) Else AirPlay.AirPlay.Stop()
    End Sub
    Private Sub OnAirPlayEnded(sender As Object, e As EventArgs)
        ' The button layout set by OnAirPlayStarted is undone whether or not the ended sender is
        ' the one shown here.
        Me.btnRotate.Show()
        Me.btnUp.Hide()
        Me.btnDown.Hide()
        If mblnManualResize Then
            Me.ManualResume()
        End If
        ' The window that shows the cast goes back to its code.
        Dim dev As CoreModule.AirPlayDevice = TryCast(sender, CoreModule.AirPlayDevice)
        ' Only the end of the very sender shown in this window tears the mirror down; the end of
        ' another sender, or a sender that is not an AirPlayDevice, leaves it in place.
        If mAirPlayForm Is Nothing OrElse dev Is Nothing OrElse dev.DeviceID <> mAirPlayForm.Device.DeviceID Then Return
        ' The key goes first, so HasAirPlayForm is False again and the next Started event can
        ' embed a new mirror.
        mShownForms.Remove(AndroidType.AirMirror.ToString.ToLower)
        mAirPlayForm.Close()
        mAirPlayForm.Dispose()
        mAirPlayForm = Nothing
        Me.pnlMain.Show()
        Me.lblTitle.Text = Application.ProductName
    End Sub

    Private Sub OnAirPlayStarted(sender As Object, e As EventArgs)
        Me.btnRotate.Hide()
        Me.btnUp.Show()
        Me.btnDown.Show()
        If Not mblnManualResize Then
            Me.ManualRestore()
        End If
        Me.ManualLimit()
        ' One mirror at a time: while any window holds the AirMirror key, a further sender is not
        ' embedded.
        If Not HasAirPlayForm() Then Me.ShowAirPlay(TryCast(sender, CoreModule.AirPlayDevice))
    End Sub

    Private mAirPlayForm As frmAirPlayMirror

    ''' <summary>
    ''' Shows the cast of a sender to this PC's receiver in this window (its mirror window in place of
    ''' the code); the window is found under the AirMirror key while it does.
    ''' </summary>
    Private Sub ShowAirPlay(dev As CoreModule.AirPlayDevice)
        If dev Is Nothing Then Return
        ' Not top-level and docked to fill, the mirror window becomes a child control covering
        ' this window's client area.
        mAirPlayForm = New frmAirPlayMirror(dev) With {.TopLevel = False, .FormBorderStyle = FormBorderStyle.None, .Dock = DockStyle.Fill}
        Me.Controls.Add(mAirPlayForm)
        ' The window now stands under two keys, its code and AirMirror; RemoveForm clears both.
        mShownForms(AndroidType.AirMirror.ToString.ToLower) = Me
        Me.lblTitle.Text = dev.Name
        Me.pnlMain.Hide()
        mAirPlayForm.Show()
        mAirPlayForm.BringToFront()
        ' Raised last so the title bar stays visible above the mirror.
        Me.pnlTop.BringToFront()
    End Sub

    ''' <summary>
    ''' On the first run the cast guide opens once; later runs skip it.
    ''' </summary>
    Private Sub ShowGuide()
        If Not AirSetting.IsFirstRunAirDroidCast Then Return
        frmCastGuide.ShowGuide()
        Me.OnSkipGuide()
    End Sub
    Private Sub OnSkipGuide()
        AirSetting.IsFirstRunAirDroidCast = False
    End Sub

    ''' <summary>
    ''' Shows the window's share code as two halves, "123456" as "123 456".
    ''' </summary>
    Private Sub ShowShareCode()
        ' mCode must hold at least three characters, otherwise Substring(0, 3) throws.
        Me.lblAirDroidCast.Text = mCode.Substring(0, 3) & " " & mCode.Substring(3)
        Me.lblDeviceName.Text = GetMultiLanguage("cast_code_hint", "Enter this code on the phone to cast its screen here.")
        ' The sign-in link is hidden here; SetShareCode shows it again when no code comes back.
        Me.lnkOpration.Hide()
    End Sub

    Private Sub OnShowWeb(sender As Object, args As EventArgs)
    End Sub



    Private Sub OnEnableBroadcast()

    End Sub
    Private Sub OnDisableBroadcast()

    End Sub

    ''' <summary>
    ''' Asks the server for a new share code on a worker thread; SetShareCode shows the answer.
    ''' </summary>
    Private Sub RefreshCode()
        ' The old code is blanked while the request runs, so a stale code is not shown.
        Me.lblAirDroidCast.Text = ""
        Dim th As New Thread(AddressOf ThreadGenerateCode)
        ' A background thread does not keep the process alive if the application exits while the
        ' request is pending.
        th.IsBackground = True
        th.Start()
    End Sub


    ''' <summary>
    ''' Shows the cast of dev: its screen (picScreen) in place of the share code.
    ''' </summary>
    Public Sub ShowSupport(dev As AirDevice)
        ' picScreen is built in code, not by the designer, and joins Controls only the first time;
        ' later casts reuse it.
        If Not Me.Controls.Contains(Me.picScreen) Then
            Me.picScreen.Dock = DockStyle.Fill
            Me.picScreen.SizeMode = PictureBoxSizeMode.Zoom
            Me.Controls.Add(Me.picScreen)
        End If
        ' dev must not be Nothing. With an empty device_name, as for a device built with only its
        ' share_code set, the title shows the code instead.
        Me.lblTitle.Text = If(String.IsNullOrEmpty(dev.device_name), mCode, dev.device_name)
        Me.pnlMain.Hide()
        Me.picScreen.Show()
        Me.picScreen.BringToFront()
        ' As in ShowAirPlay, the title bar is raised last to stay above the picture.
        Me.pnlTop.BringToFront()
    End Sub

    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow the client assigned here; it is made once
    ''' and kept for every later wait.
    ''' </summary>
    Private WithEvents mClient As MqttRTCClient
    Friend picScreen As New PictureBox() With {.Name = "picScreen"}

    ''' <summary>
    ''' Waits on a worker thread for a phone to cast under this computer's share code: the viewing end of
    ''' the casting's signalling under this computer's unique id, on the broker of the url_mqtt setting.
    ''' </summary>
    Private Sub StartReceive()
        Dim strID As String = MyApp.GetUniqueID()
        ' The client is created only on the first call; later calls, such as the one from ShowSOS
        ' after a cast ends, reuse it.
        If mClient Is Nothing Then mClient = MyRTC.GetClient(MqttDeviceType.Cast_Win, MqttFeatureType.VirtualDisplay, RTCMode.ScreenViewer, strID, strID)
        ' The target is rebuilt from mCode on every call, so a code set by SetShareCode takes
        ' effect at the next wait.
        mClient.TargetDevice = New AirDevice() With {.share_code = mCode}
        mClient.MqttClientID = strID
        mClient.SetUrlAndPort(AirSetting.GetServerSetting("127.0.0.1:1883", "url_mqtt"))
        ' The queued lambda captures this local copy, so the worker uses exactly this client
        ' object.
        Dim client As MqttRTCClient = mClient
        ' StartView runs on the thread pool, keeping the UI thread free while it waits.
        ThreadPool.QueueUserWorkItem(Sub() client.StartView(True))
    End Sub

    ''' <summary>
    ''' A phone registered: its cast is shown. The link ended (the phone stopped or left): the code again.
    ''' </summary>
    Private Sub mClient_SignalCallback(sender As Object, e As RTCEventArgs) Handles mClient.SignalCallback
        ' The UI changes go through BeginInvoke so they run on this window's thread, whichever
        ' thread raised the callback.
        If e.MethodType = MqttMethodType.register_addClient Then
            Me.BeginInvoke(New MethodInvoker(Sub() Me.ShowSupport(mClient.TargetDevice)))
        ElseIf e.Step = RTCStep.PeerConnectionState AndAlso mClient.IceState >= RTCIceState.IceDisconnected Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.ShowSOS))
        End If
    End Sub

    Private Sub mClient_VideoCallback(sender As Object, e As RTCEventArgs) Handles mClient.VideoCallback
        ' Frames without an image are dropped.
        If e.Image Is Nothing Then Return
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             ' The new frame is set before the old one is
                                             ' disposed, so the picture box never holds a disposed
                                             ' image, and each replaced frame frees its memory at
                                             ' once rather than at garbage collection.
                                             Dim old As Image = Me.picScreen.Image
                                             Me.picScreen.Image = e.Image
                                             If old IsNot Nothing Then old.Dispose()
                                         End Sub))
    End Sub

    Private Sub SetDeviceNameLocation()

    End Sub

    Public ReadOnly Property Device As quameVik.Android.AirDevice
#End Region

#Region " Connection Event "
    ''' <summary>
    ''' Logout closes every cast window, not only this one, along with the file receive window.
    ''' </summary>
    Private Sub OnLogout(sender As Object, e As AirLogoutEventsArgs)
        DebugWrite("OnLogout")
        CloseAll()

        frmFileReceive.Close()
    End Sub

    Private Sub EnableMaxmize()
    End Sub

    Private Sub OnSupportConnectStatusChanged(sender As Object, e As AirEventArgs)
    End Sub

#End Region

#Region "   Form UI Event   "
    Private mblnFormLoaded As Boolean = False
    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        MyBase.OnSizeChanged(e)
    End Sub
    Private Sub InitSize(nextSize As Size, Optional blnIsLoading As Boolean = False, Optional blnLimitSize As Boolean = False)

    End Sub
    Private Sub OnDevcieDisconnected(sender As Object, e As EventArgs)
    End Sub
    Private Sub OnDisconnected(sender As Object, e As AirEventArgs)
    End Sub
    ''' <summary>
    ''' Takes this window out of the registry, under whatever key it stands.
    ''' </summary>
    Private Sub RemoveForm()
        ' Keys are copied to a list first, as removing from a dictionary while enumerating it
        ' throws; a window under both its code and AirMirror loses both entries.
        For Each key As String In mShownForms.Where(Function(x) x.Value Is Me).Select(Function(x) x.Key).ToList()
            mShownForms.Remove(key)
        Next
    End Sub
    ''' <summary>
    ''' Back to the share code when a cast ends, waiting for the next phone.
    ''' </summary>
    Private Sub ShowSOS()
        Me.picScreen.Hide()
        Me.picScreen.Image = Nothing
        Me.pnlMain.Show()
        Me.lblTitle.Text = Application.ProductName
        ' A disposed window starts no new wait; otherwise the client is rearmed, closing the loop
        ' ShowSupport on register, ShowSOS on disconnect, StartReceive again.
        If Not Me.IsDisposed Then Me.StartReceive()
    End Sub
    Private Sub ShowConnecting()
    End Sub
    Private Sub HideConnecting()
    End Sub
    Protected Overrides Sub InitControls()
        ' No padding, the caption height taken from pnlTop, and the control panel collapsed to
        ' zero width and hidden.
        mPad = 0
        mCaptionHeight = pnlTop.Height
        Me.SetDragControl(pnlTop)
        lblTitle.AutoEllipsis = True
        Me.pnlTop.BringToFront()
        Me.pnlControlPanel.Width = 0
        Me.pnlControlPanel.Visible = False
        Me.lblTitle.Text = Application.ProductName
        ' A share code is fetched only when the constructor was asked to refresh it.
        If mblnRefreshShareCode Then Me.RefreshCode()
        ' With auto-run on, the AirPlay receiver starts as soon as the controls exist, using this
        ' window's handle.
        If AirSetting.IsAirPlayAutoRun Then AirPlay.AirPlay.Start(Me.Handle.ToString())
        Me.ShowGuide()
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
    End Sub

    Private Sub ShowUncheckedDeviceInfo()

    End Sub

    Private Sub ShowCheckedDeviceInfo()

    End Sub

    Private Sub HideDeviceInfo(sender As Object, args As EventArgs)
    End Sub

    Protected Overrides Sub SetInterface()
        ' The base interface is applied first and these colours override it: the rotate and page
        ' buttons share a light grey with a darker border, and the tool strip and shortcut button
        ' take pnlBottom's background so they blend into it.
        MyBase.SetInterface()
        Me.tltShowDeviceInfo.SetToolTip(Me.btnShowDeviceInfo, My.Resources.ShowDeviceInfo)
        Me.btnRotate.BackColor = Color.FromArgb(225, 225, 225)
        Me.btnRotate.BorderColor = Color.FromArgb(200, 200, 200)
        Me.btnUp.BackColor = Color.FromArgb(225, 225, 225)
        Me.btnUp.BorderColor = Color.FromArgb(200, 200, 200)
        Me.btnDown.BackColor = Color.FromArgb(225, 225, 225)
        Me.btnDown.BorderColor = Color.FromArgb(200, 200, 200)

        Me.pnlTool.BorderSize = 0
        Me.pnlTool.BackColor = Me.pnlBottom.BackColor
        Me.tlpTools.BackColor = Me.pnlBottom.BackColor
        Me.btnShortCut.BackColor = Me.pnlBottom.BackColor
        Me.btnShortCut.BorderColor = Color.Empty
        Me.tlpMain.BackColor = Color.FromArgb(225, 225, 225)
        Me.tlpMain.Margin = New Padding(0)
        Me.btnControlCenter.BackColor = Me.pnlRight.BackColor
        Me.btnControlCenter.BorderColor = Color.Empty
        Me.btnNotification.BackColor = Me.pnlRight.BackColor
        Me.btnNotification.BorderColor = Color.Empty
        Me.TbPanel10.BorderColor = Color.FromArgb(225, 225, 225)
        Me.TbPanel11.BorderColor = Color.FromArgb(225, 225, 225)
        Me.lnkOpration.LinkColor = Color.FromArgb(33, 130, 229)
    End Sub
    Private Sub RefreshShortcutToolTip()
    End Sub
    Private Sub SwitchView(viewStyle As ViewStyle)
    End Sub
    Private Sub btnSkip_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub OnUserInfoRefresh()
    End Sub
    Public Sub GetDevice()
    End Sub
    Private Sub ThreadGetDevice()
    End Sub
    ''' <summary>
    ''' The share code of this computer from the server (url_share_code), asked as the signed-in
    ''' account; Nothing when there is no account or no answer.
    ''' </summary>
    Private Sub ThreadGenerateCode()
        ' strCode stays Nothing when there is no user or the request fails, which SetShareCode
        ' shows as a sign-in prompt.
        Dim strCode As String = Nothing
        Dim user As AirUser = AirSocket.Instance.User
        If user IsNot Nothing Then
            ' The account id, token, device id and device name are URL-encoded into a form body
            ' that is posted as UTF-8 bytes.
            Dim strForm As String = "account_id=" & UrlEncode(user.ID) & "&utoken=" & UrlEncode(user.JwtToken) &
                "&deviceid=" & UrlEncode(AirSocket.Instance.DeviceID) & "&device_name=" & UrlEncode(AirDevice.LocalDevice.device_name) & "&unique_id=" & MyApp.GetUniqueID()
            Dim strRet As String = Nothing
            Dim err As New AirServerRequestErrorArgs()
            Dim reply = AirHelper.GetData(AirSetting.UrlGetShareCode, New Dictionary(Of String, String), System.Text.Encoding.UTF8.GetBytes(strForm), strRet, err)
            ' The share_code field is read only when the error flag is clear and a reply came
            ' back.
            If Not err.IsError AndAlso reply IsNot Nothing Then strCode = reply.getString("share_code")
        End If
        ' The window may have closed while the request ran; BeginInvoke on a disposed window would
        ' throw, so the result is dropped.
        If Me.IsDisposed Then Return
        Me.BeginInvoke(New MethodInvoker(Sub() Me.SetShareCode(strCode)))
    End Sub
    ''' <summary>
    ''' The window is registered under its new code, which becomes this computer's code; without a
    ''' code the window offers to sign in.
    ''' </summary>
    Private Sub SetShareCode(strShareCode As String)
        ' With no code the window keeps its old registration and offers the sign-in link instead.
        If String.IsNullOrEmpty(strShareCode) Then
            Me.lblDeviceName.Text = GetMultiLanguage("cast_code_failed", "No share code: sign in and try again.")
            Me.lnkOpration.Text = GetMultiLanguage("login_button", "Sign in")
            Me.lnkOpration.Show()
            Return
        End If
        ' The old key must go first: with code "123456" replaced by "654321", the entry "123456"
        ' is removed and "654321" added, so lookups by the old code no longer find this window.
        Me.RemoveForm()
        ' mCode is shared, so the new code is also the key under which the next constructed window
        ' registers.
        mCode = strShareCode
        mShownForms(mCode) = Me
        ' The code is stored on the local device record and on the socket as well as in the
        ' window.
        AirDevice.LocalDevice.share_code = strShareCode
        AirSocket.Instance.ShareCode = strShareCode
        Me.ShowShareCode()
        ' StartReceive builds its target from the mCode just set, so the wait runs under the code
        ' now shown.
        Me.StartReceive()
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private Sub btnMini_Click(sender As System.Object, e As System.EventArgs) Handles btnMini.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnMax_Click(sender As System.Object, e As System.EventArgs)
        Me.RestoreOrMaximize()
    End Sub
    Private Sub SetShortcutKeyState()
    End Sub
    Private Sub btnShowDeviceInfo_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub HideDeviceInfo()

    End Sub

    Private Sub frmFloatingForm_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Each mouse-down hands its button to the floating-form drag logic, as pnlTop's MouseMove
        ' does for drags on the title bar.
        CType(Me, IFloatingForm).ProcessDragEvent(e.Button)
    End Sub


    Private Sub pnlTop_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        CType(Me, IFloatingForm).ProcessDragEvent(e.Button)
    End Sub

    Private Sub frmSOS_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Leaving the registry first makes the count checked at the end reflect only the other
        ' windows.
        Me.RemoveForm()
        RemoveHandler AirSetting.SettingsChanged, AddressOf Me.OnSettingsChanged
        ' Stopping the client keeps further signals and frames from reaching a closing window.
        If mClient IsNot Nothing Then mClient.Stop(False)
        RemoveHandler AirPlay.AirPlay.Started, AddressOf Me.OnAirPlayStarted
        RemoveHandler AirPlay.AirPlay.Ended, AddressOf Me.OnAirPlayEnded
        RemoveHandler AirSocket.Instance.AskCanLogout, AddressOf Me.OnLogout
        ' The AirPlay receiver stops only when no registered window remains.
        If mShownForms.Count = 0 Then AirPlay.AirPlay.Stop()
    End Sub

    Private Sub lnkCastTrial_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub frmSOS_LocationChanged(sender As Object, e As EventArgs) Handles MyBase.LocationChanged
    End Sub
    Private Sub MoveTip()
    End Sub
#End Region

#Region " Various "
    Public Shared Function FlashTaskBar(hWnd As IntPtr, type As FlashType) As Boolean
        Return True
    End Function
    Private Sub StartAnnotation(sender As Object, e As EventArgs)
    End Sub
    Private Sub EndAnnotation(sender As Object, e As EventArgs)
    End Sub
    Private Sub OnChildClosed(sender As Object, e As EventArgs)
        DebugWrite("Child Close")
        ' A closed child takes this window out of the registry under every key it stands under.
        Me.RemoveForm
    End Sub

    Private Sub OnChildHide(sender As Object, e As EventArgs)
    End Sub
#End Region


    Private Sub lblTitle_DoubleClick(sender As Object, e As EventArgs) Handles lblTitle.DoubleClick

    End Sub

    Private Sub lnkShowDeviceInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub OnCallBack(sender As Object, e As AirEventArgs)
    End Sub
    Private Sub Rotate(Optional blnSetPrevSize As Boolean = True)
    End Sub

    Private Sub RotatePC(Optional blnSetPrevSize As Boolean = True)
    End Sub


    Private Sub OnAvatarChange(sender As Object, e As AirEventArgs)
    End Sub

    Private Sub LnkLogin_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkOpration.LinkClicked
        ' The sign-in link that SetShareCode shows after a failed code request opens the login
        ' form here.
        AirServer.Login.ShowLoginForm()
    End Sub

    Private Sub btnAddForm_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnBack_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub btnRotate_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub btnMute_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnControlHelp_Click(sender As Object, e As EventArgs)
    End Sub


    Private Sub SwitchMicrophoneEnable(blnEnable As Boolean)

    End Sub

    Private Sub btnListening_MoreClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnListening_Click(sender As Object, args As EventArgs)
    End Sub

    Private Sub btnMicrophone_MoreClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub ShowMicrophoneFailed(strMsg As String)
    End Sub

    Private Sub SwitchListening(blnEnable As Boolean)
    End Sub
    Private Sub DisableAllListening(sender As Object, args As EventArgs)
    End Sub
    Private Sub DisableAllMicrophone(sender As Object, args As EventArgs)
    End Sub
    Private Sub picUserIcon_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub GetTrialState()
    End Sub
    Private Sub DoGetTrialState()
    End Sub
    Private Sub btnQRCode_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub btnControl_Click(sender As Object, e As EventArgs)
    End Sub
    Public Sub SendControlLog(code As AirErrorCode, lngUseTime As Long)

    End Sub
    Private Sub btnListening_Click(sender As Object, e As MouseEventArgs)
    End Sub
    Private Sub btnSettings_Click(sender As System.Object, e As System.EventArgs) Handles btnSettings.Click
        ' Changes made in the settings window come back through OnSettingsChanged, including the
        ' AirPlay status toggle.
        AirServer.Settings.ShowSetting()
    End Sub
    Private Sub ShowAirPlaySetting(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnHome_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub GetPreferSize()

    End Sub
    Private Sub frmSOS_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub
    Protected Overrides Sub OnLocationChanged(e As EventArgs)
        MyBase.OnLocationChanged(e)
        ' The base handles the move first, then MoveTip runs on each move of the window.
        MoveTip()
    End Sub
    Private Sub frmSOS_ManualResize(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnVip_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnTaskList_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub AutoLogin(handler As ParameterizedThreadStart, objParas As Object)

    End Sub
    Private Sub AutoLoginManageAccount(objObject As Object)
    End Sub

    Private Sub btnControlCenter_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub btnNotification_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub btnUp_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnDown_Click(sender As Object, e As EventArgs)
    End Sub
    Public Sub btnTopMost_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub ShowControlTip()

    End Sub
    Private Sub ForceShowControlTip()

    End Sub

    Private Sub tmrControlTip_Tick(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnControlHelp_MouseEnter(sender As Object, e As EventArgs)
    End Sub
    Private Sub btnShortCut_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub tsmiIME_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnCloseScreen_Click(sender As Object, e As EventArgs)
    End Sub
End Class
