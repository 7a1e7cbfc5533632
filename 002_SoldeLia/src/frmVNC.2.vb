' Connects the remote device window's toolbar and menu actions to the socket (m_Socket) and the
' viewport (viewportControl). Navigation buttons post single key codes through the socket. Audio
' toggles read the current socket state, switch it, and then push a status change to the action
' menu. Starting USB debug mode moves the message box onto a worker thread through btnRetry_Click,
' and the result comes back through ShowSuccess or ShowFailed, which marshal onto the box's
' thread. The webcam and screenshot fallbacks detach the viewport's StartToUseWebcam and
' StartToUseScreenShot handlers before switching path, and the mirror-denied handler is attached
' in InitActionMenu and detached there or after it first fires.
Imports System.Threading
Imports quameVik.Android
Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports AirDroid_CefSharp
Imports AirDroid_CefSharp.WinForms

Partial Public Class frmVNC
    Inherits frmPngBase

#Region "itms"

    ''' <summary>
    ''' The code switches off the socket's audio flag, which is the same flag OnMicrophoneClick
    ''' toggles, and not the viewport speaker.
    ''' </summary>
    Private Sub DisableListening(sender As Object, e As EventArgs)
        m_Socket.EnableAudio(False)

    End Sub

    ''' <summary>
    ''' The new value goes straight to the viewport. When no viewport exists the change is dropped,
    ''' because this handler does not store it.
    ''' </summary>
    Private Sub OnCastQualityChanged(sender As Object, e As AirEventArgs(Of Integer))
        If viewportControl IsNot Nothing Then
            viewportControl.SetQuality(e.Value)
        End If

    End Sub
    ''' <summary>
    ''' Toggles by asking for the opposite of the socket's current speaker flag, so True leads to
    ''' EnableSpeaker(False).
    ''' </summary>
    Public Sub OnListeningClick(sender As Object, e As EventArgs)
        EnableSpeaker(Not m_Socket.EnableSpeaker)
    End Sub
    ''' <summary>
    ''' Audio is enabled on the socket before the WebRTC call is placed for mDevice. Disabling only
    ''' clears the flag and places no call. The Microphone menu item is updated in both cases.
    ''' </summary>
    Private Sub EnableMicrophone(blnEnable As Boolean)
        m_Socket.EnableAudio(blnEnable)
        If blnEnable Then
            m_Socket.audio.AudioCall(AirAudioType.Webrtc, mDevice)
        End If
        UpdateActionMenu(New AirToolBarItemButtonStatusChangedEventArgs(AirToolBarItem.Microphone, blnEnable, False))
    End Sub
    Public Sub OnMicrophoneClick(sender As Object, e As EventArgs)

        ' Same toggle pattern as OnListeningClick, but it is driven by the socket's EnableAudio
        ' state.
        EnableMicrophone(Not m_Socket.EnableAudio)
    End Sub

    ''' <summary>
    ''' A visible speaker tip is hidden first. The viewport switches the speaker, and then the
    ''' Speaker toolbar button is set to the requested state.
    ''' </summary>
    Private Sub EnableSpeaker(blnEnable As Boolean)
        If SpeakerTip.Visible Then
            SpeakerTip.Hide()
        End If
        viewportControl.EnableSpeaker(blnEnable)
        UpdateActionMenu(New AirToolBarItemButtonStatusChangedEventArgs(AirToolBarItem.Speaker, blnEnable, False))
    End Sub

    ''' <summary>
    ''' Each navigation handler from here down posts exactly one AirKey through the socket, keeps no
    ''' state and does not touch the menu.
    ''' </summary>
    Public Sub HomeClick(sender As Object, e As EventArgs)
        m_Socket.postKey(AirKey.KEYCODE_HOME)

    End Sub
    Public Sub SwichIME(sender As Object, e As EventArgs)
        m_Socket.postKey(AirKey.IME_SWITCHER)

    End Sub

    Public Sub BackClick(sender As Object, e As EventArgs)
        m_Socket.postKey(AirKey.KEYCODE_BACK)
    End Sub

    Public Sub TaskListClick(sender As Object, e As EventArgs)
        m_Socket.postKey(AirKey.KEYCODE_APP_SWITCH)

    End Sub

    Public Sub ControlCenterClick(sender As Object, e As EventArgs)
        m_Socket.postKey(AirKey.CONTROL_CENTER)

    End Sub

    Public Sub NotificationClick(sender As Object, e As EventArgs)
        m_Socket.postKey(AirKey.NOTIFICATION_CENTER)

    End Sub

    Public Sub ScreenOnAndOffClick(sender As Object, e As EventArgs)
        m_Socket.postKey(AirKey.KEYCODE_POWER)

    End Sub
    ''' <summary>
    ''' Up and Down delegate to socket calls that take no arguments.
    ''' </summary>
    Public Sub UpClick(sender As Object, e As EventArgs)
        Me.m_Socket.UpCall()

    End Sub
    Public Sub DownClick(sender As Object, e As EventArgs)

        Me.m_Socket.DownCall()
    End Sub
    ''' <summary>
    ''' Keys are forwarded only when KeyData is not Keys.None. The highlight below runs in either
    ''' case, so a shortcut with no key data still highlights its button by ShortcutKeyId.
    ''' </summary>
    Public Sub ShortcutKeyClick(sender As Object, e As AirShortcutKeyArgs)
        Dim pressedKeys As Keys
        pressedKeys = e.KeyData
        If pressedKeys <> Keys.None Then
            viewportControl.SendKeys(e.KeyData)
        End If

        ' When called off the UI thread, the lookup and highlight are queued with BeginInvoke, so
        ' this handler returns without waiting. Both branches take the first main-menu item whose
        ' type is TabControlButton and cast it to TabControlButtonItem.
        If actionMenu.InvokeRequired Then
            actionMenu.BeginInvoke(New Action(Sub()
                                                  Dim itm As ToolBarItem = actionMenu.MainMenuItems.FirstOrDefault(Function(x) x.ToolBarItemType = AirToolBarItem.TabControlButton)
                                                  Dim tabItm As TabControlButtonItem = CType(itm, TabControlButtonItem)
                                                  tabItm.HightLightShortcutButton(e.ShortcutKeyId)
                                              End Sub))
        Else
            Dim itm As ToolBarItem = actionMenu.MainMenuItems.FirstOrDefault(Function(x) x.ToolBarItemType = AirToolBarItem.TabControlButton)
            Dim tabItm As TabControlButtonItem = CType(itm, TabControlButtonItem)
            tabItm.HightLightShortcutButton(e.ShortcutKeyId)
        End If
    End Sub

#End Region

#Region "android 11 remote control"

    ''' <summary>
    ''' The start request is sent first. Keyboard and mouse capture in the viewport begins only if
    ''' the socket confirms this client started the session, so a session started elsewhere leaves
    ''' local input untouched.
    ''' </summary>
    Public Sub StartRemoteControl(sender As Object, e As EventArgs)
        m_Socket.StartRemoteControl()
        If m_Socket.VerifyRemoteControlStartedByMe() Then
            viewportControl.StartControlKeyboardAndMouse()
        End If
    End Sub

    ''' <summary>
    ''' The localized tip is used as a format string whose placeholder is filled by
    ''' EtherpadReplacement of the two name strings. The premium line is then appended after a CRLF,
    ''' and other forms are closed before the tip pops up.
    ''' </summary>
    Private Sub ShowBuyIOSControl(parent As Form)
        Dim txt As String = String.Format(LanguageManager.Instance.Remote_Enable_Tip, frmRemoteEnableTip.EtherpadReplacement(LanguageManager.Instance.Remote_Enable_Tip_Send_Name, LanguageManager.Instance.Remote_Enable_Tip_Name))
        txt = txt + vbCrLf + LanguageManager.Instance.Remote_Enable_Tip_Subscribe_Premium
        Dim btn As String = LanguageManager.Instance.Button_Subscribe_Now
        CloseOtherForms()
        ' The button callback clears both credential boxes, applies the TrialControl option, shows
        ' pnl3 and opens the login without sound, in that order.
        frmRemoteEnableTip.PopForm(parent, txt, btn, btnCallback:=Sub()
                                                                      txtUserName.Text = ""
                                                                      txtPassword.Text = ""
                                                                      ApplyOfficalAppOptions(quameVik.OEMOptions.TrialControl, True)
                                                                      ShowPanel(pnl3)
                                                                      ShowLoginWithoutSound()
                                                                  End Sub)

    End Sub

    ''' <summary>
    ''' Removes itself on first run, so each registration made in InitActionMenu fires at most once.
    ''' </summary>
    Private Sub OnRemoteDeniedClosed(sender As Object, e As EventArgs)
        Me.SendToBack()
        RemoveHandler Me.viewportControl.MirrorDeniedClosedCallBack, AddressOf OnRemoteDeniedClosed
    End Sub

#End Region

    ''' <summary>
    ''' The link is looked up by the key "mtp_trial", and the literal label is passed alongside it.
    ''' </summary>
    Private Sub lnkCastTrial_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        OpenWebServiceLink("mtp_trial", "AirDroid Cast Trial expired - guide to upgrade")
    End Sub

#Region "check OS status"

    ''' <summary>
    ''' Runs on the thread started by btnRetry_Click, which already set the same loading state. It
    ''' blocks on StartUSBDebugMode, and a False result or an exception both end in ShowFailed.
    ''' </summary>
    Private Sub ThreadGenerateCode(msgBox As tbMessageBox)

        msgBox.SetLoader(True)
        msgBox.SetButtonEnable(False)
        msgBox.UpdateMsg(LanguageManager.Instance.USB_Debug_Mode_Loading_Tip)

        Dim success As Boolean = False

        ' If StartUSBDebugMode throws, the failure view is shown.
        Try
            success = m_Socket.StartUSBDebugMode()
        Catch
            ShowFailed(msgBox)
            Exit Sub
        End Try

        If success Then
            ShowSuccess(msgBox)
        Else
            ShowFailed(msgBox)
        End If
    End Sub

    ''' <summary>
    ''' Invoke is synchronous, so the worker thread waits until the box is restyled. All click
    ''' delegates are removed before the two new ones are added, so repeated attempts do not stack
    ''' handlers. Handlers are keyed by button text: start-USB and refresh.
    ''' </summary>
    Private Sub ShowSuccess(msgBox As tbMessageBox)
        msgBox.Invoke(New Action(Sub()
                                     msgBox.ApplySuccessStyle()
                                     msgBox.UpdateMsg(LanguageManager.Instance.USB_Debug_Mode_Enable_Success)
                                     msgBox.btnLeft.TranslateText = LanguageManager.Instance.USB_Debug_Mode_Retry_Button
                                     msgBox.btnRight.TranslateText = LanguageManager.Instance.USB_Debug_Mode_Success_Refresh
                                     msgBox.btnLeft.Visible = True
                                     msgBox.btnRight.Visible = True
                                     msgBox.RemoveAllButtonClickedDelegates()
                                     msgBox.AddButtonClickHandler(msgBox.btnStartUsb.Text, AddressOf msgBox.btnStartUsb_Click)
                                     msgBox.AddButtonClickHandler(msgBox.btnRefresh.Text, AddressOf msgBox.btnRefresh_Click)
                                     msgBox.Stop()
                                 End Sub))
    End Sub

    ''' <summary>
    ''' Same restyling pattern as ShowSuccess, with the failure texts and the start-USB and
    ''' screenshot handlers. It finishes by calling the message box's own btnRetry_Click with
    ''' btnStartUsb as sender and no event args.
    ''' </summary>
    Private Sub ShowFailed(msgBox As tbMessageBox)
        msgBox.Invoke(New Action(Sub()
                                     msgBox.ApplyFailedStyle()
                                     msgBox.UpdateMsg(LanguageManager.Instance.t4a_usb_debugging_failed_tip)
                                     msgBox.btnLeft.TranslateText = LanguageManager.Instance.t4a_usb_debugging_failed_action_retry
                                     msgBox.btnRight.TranslateText = LanguageManager.Instance.t4a_usb_debugging_failed_action_ss
                                     msgBox.btnLeft.Visible = True
                                     msgBox.btnRight.Visible = True
                                     msgBox.RemoveAllButtonClickedDelegates()
                                     msgBox.AddButtonClickHandler(msgBox.btnStartUsb.Text, AddressOf msgBox.btnStartUsb_Click)
                                     msgBox.AddButtonClickHandler(msgBox.btnOpenFileManager.Text, AddressOf msgBox.btnUseScreenShotFail_Click)
                                     msgBox.Stop()
                                     msgBox.btnRetry_Click(msgBox.btnStartUsb, Nothing)
                                 End Sub))
    End Sub

    ''' <summary>
    ''' Returns early unless a Mira view model exists and its ConnectedMira is the same object as
    ''' this device's. Bonds are repaired only when AndroidVersion falls in the half-open range from
    ''' CustomAirMirrorRequirementOSVersion up to, but not including, ControlRequirementOSVersion.
    ''' </summary>
    Private Sub CheckHasBlueToothDevice(Optional blnCanShowTip As Boolean = True)
        Dim mira As DeviceViewModel = Me.m_mainForm.Devices.FirstOrDefault(Function(d) TypeOf d Is MiraDeviceViewModel)
        If mira IsNot Nothing Then
            Dim miraConnected As DeviceViewModel = TryCast(mira, MiraDeviceViewModel).ConnectedMira
            If Not (miraConnected IsNot Nothing AndAlso miraConnected Is Me.mDevice.ConnectedMira) Then
                Return
            End If
            If mDevice.AndroidVersion >= quameVik.Android.OEMOptions.CustomAirMirrorRequirementOSVersion AndAlso mDevice.AndroidVersion < quameVik.Android.OEMOptions.ControlRequirementOSVersion Then
                TryCast(mira, MiraDeviceViewModel).RepairBondDevices()
                Return
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removing before adding leaves a single OnRemoteDeniedClosed subscription however often this
    ''' runs, because RemoveHandler on a delegate that is not attached does nothing. It then builds
    ''' the menu from the viewport's menu type and device name.
    ''' </summary>
    Private Sub InitActionMenu()

        RemoveMenuHandlers()
        AddHandler Me.viewportControl.MirrorDeniedClosedCallBack, AddressOf OnRemoteDeniedClosed
        InitActionMenu(viewportControl.ActionMenuType, viewportControl.DeviceName)
    End Sub

    Private Sub RemoveMenuHandlers()
        RemoveHandler Me.viewportControl.MirrorDeniedClosedCallBack, AddressOf OnRemoteDeniedClosed
    End Sub
#End Region

    ''' <summary>
    ''' When the mirror web socket closes, the mirror-guide timer stops so it no longer fires.
    ''' </summary>
    Private Sub mSocket_AirMirrorWebSocketCloseCallBack(sender As Object, e As AirEventArgs)
        Me.tmrMirrorGuide.Stop()
    End Sub
#Region "login"

#Region "screenshot"
    ''' <summary>
    ''' Each of these failure helpers shows one localized message through ShowCustomizedForm.
    ''' </summary>
    Private Sub ShowScreenShotFailure()
        Me.ShowCustomizedForm(LanguageManager.Instance.Remote_Screenshot_Policy_Deny_Tip)
    End Sub
#End Region

#Region "camera"
    Private Sub ShowCameraFailure()
        Me.ShowCustomizedForm(LanguageManager.Instance.Remote_Camera_failure)
    End Sub
    Private Sub ShowCameraPermissionFailure()
        Me.ShowCustomizedForm(LanguageManager.Instance.Remote_Camera_Permission_Deny)
    End Sub
    Private Sub ShowCameraGuide()

    End Sub
    Private Sub ShowCameraUsed()
        Me.ShowCustomizedForm(LanguageManager.Instance.Remote_Camera_In_Use)
    End Sub
#End Region

    Private Sub ShowAirMirrorUsed()
        Me.ShowCustomizedForm(LanguageManager.Instance.Remote_AirMirror_Tips)
    End Sub
#Region "webcam"

    ''' <summary>
    ''' Detaching StartToUseWebcam first keeps the viewport event from starting the automatic path
    ''' while the user picks USB. USB detection is stopped before trying the webcam over USB.
    ''' </summary>
    Private Sub btnTryUSB_Click(sender As Object, e As EventArgs)
        RemoveHandler Me.viewportControl.StartToUseWebcam, AddressOf StartToUseWebcam
        StopUSBDetect()
        TryWebcamByUSB()
    End Sub


    ''' <summary>
    ''' Same detach as the USB path, but USB detection is left running.
    ''' </summary>
    Private Sub btnTryWebSocket_Click(sender As Object, e As EventArgs)
        RemoveHandler Me.viewportControl.StartToUseWebcam, AddressOf StartToUseWebcam
        TryWebcamByWebSocket()
    End Sub
#End Region

    ''' <summary>
    ''' Detaches both the webcam and screenshot events before the screenshot path. This variant also
    ''' stops USB detection, while btnUseScreenShot_Click does not.
    ''' </summary>
    Private Sub btnUSBFormUseScreenShot_Click(sender As Object, e As EventArgs)
        RemoveHandler Me.viewportControl.StartToUseWebcam, AddressOf StartToUseWebcam
        RemoveHandler Me.viewportControl.StartToUseScreenShot, AddressOf StartToUseScreenShot
        StopUSBDetect()
        AscScreenShot()
    End Sub

    Private Sub btnUseScreenShot_Click(sender As Object, e As EventArgs)
        RemoveHandler Me.viewportControl.StartToUseWebcam, AddressOf StartToUseWebcam
        RemoveHandler Me.viewportControl.StartToUseScreenShot, AddressOf StartToUseScreenShot

        AscScreenShot()

    End Sub

    ''' <summary>
    ''' Auto-connect and USB detection are stopped before the debug-mode guide is shown.
    ''' </summary>
    Private Sub btnEnableDebugModeGuide_Click(sender As Object, e As EventArgs)
        StopAutoConnect()
        StopUSBDetect()
        TryEnableDebugModeGuide()
    End Sub

    ''' <summary>
    ''' The sender must be a Button whose Parent is a tbMessageBox. The box is put into its loading
    ''' state here, and then a dedicated thread runs ThreadGenerateCode so the UI stays responsive
    ''' while the USB call blocks.
    ''' </summary>
    Public Sub btnRetry_Click(sender As Object, e As EventArgs)
        Dim msgBox As tbMessageBox = CType(sender, Button).Parent
        msgBox.SetLoader(True)
        msgBox.SetButtonEnable(False)
        msgBox.UpdateMsg(LanguageManager.Instance.USB_Debug_Mode_Loading_Tip)
        Dim t As System.Threading.Thread = New Global.System.Threading.Thread(New System.Threading.ParameterizedThreadStart(AddressOf ThreadGenerateCode))
        t.Start(msgBox)
    End Sub

    ''' <summary>
    ''' The socket is closed and the host form captured before the recheck form opens with
    ''' RestartADB as its callback. Only after that is the old host closed.
    ''' </summary>
    Public Sub btnRestart_Click(sender As Object, e As EventArgs)
        Me.PerfomCloseSocket()
        Dim oForm As Form = Me.GetControlParent()
        Me.ShowRecheckConnectForm(LanguageManager.Instance.Preferences_Updating, Me, AddressOf RestartADB)
        oForm.Close()
    End Sub

    ''' <summary>
    ''' Same order as btnRestart_Click, with a reboot prompt and RebootHost as the callback.
    ''' </summary>
    Public Sub btnRestartComputer_Click(sender As Object, e As EventArgs)
        Me.PerfomCloseSocket()
        Dim oForm As Form = Me.GetControlParent()
        Me.ShowRebootingPC(LanguageManager.Instance.ADB_RESTART_Computer, Me, AddressOf RebootHost)
        oForm.Close()
    End Sub

    ''' <summary>
    ''' Closes the host form only when GetControlParent finds one.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim btm As Form = Me.GetControlParent()
        If btm IsNot Nothing Then
            btm.Close()
        End If
    End Sub
#End Region

#Region "DRIVER"
    Private Sub lnkMsg_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        viewportControl.ShowDriverTip()

    End Sub
    Public Sub btnInstallDriver_Click(sender As Object, e As EventArgs)
        StartToInstallDriver(Me.mDevice)

    End Sub

    Private Sub lblSelectDevice_Click(sender As Object, e As EventArgs)
        Me.ShowConnectBtn()
    End Sub

#End Region

#Region "ptm"
    Private Sub StopMoveCloud()
        Return
    End Sub

    ''' <summary>
    ''' The viewport and title bar are raised first. On the toolbar window's own thread, TopMost is
    ''' set True and then False, which lifts the window above others once without leaving it pinned.
    ''' The panel is then shown and the tip and camera state refreshed.
    ''' </summary>
    Private Sub ShowPanel(pnlShow As Control)

        Me.viewportControl.BringToFront()
        ShowTitleBar()
        ' The toolbar's parent is cast to Form, so actionMenu must be hosted directly in a form.
        Dim winToolBar As Form = CType(Me.actionMenu.Parent, Form)
        winToolBar.Invoke(New Action(Sub()
                                         winToolBar.TopMost = True
                                         winToolBar.TopMost = False
                                         winToolBar.BringToFront()
                                         winToolBar.Show()
                                     End Sub))

        viewportControl.ShowPanel(pnlShow)

        HideAllTip()
        SetCameraFlashEnable()
        SetCameraSwitchEnable()
    End Sub

    ''' <summary>
    ''' A socket callback refreshes which device the menu bar shows.
    ''' </summary>
    Private Sub mSocket_OnCallBack(sender As Object, e As AirEventArgs)
        ShowCurrentDeviceOnMenuBar()
    End Sub

    ''' <summary>
    ''' A settings change repeats the same refresh that ends ShowPanel.
    ''' </summary>
    Private Sub OnSettingsChanged(sender As Object, e As SettingsChangedEventArgs)
        HideAllTip()
        SetCameraFlashEnable()
        SetCameraSwitchEnable()
    End Sub

    Private Sub HideAllTip()

    End Sub

    Private Sub SetCameraFlashEnable()
    End Sub

    Private Sub SetCameraSwitchEnable()
    End Sub
#End Region

#Region "login"
    ''' <summary>
    ''' Both arguments are ignored, and the only effect is a script that hides the cloud control in
    ''' the viewport.
    ''' </summary>
    Private Sub AutoLogin(handler As ParameterizedThreadStart, objParas As Object)
        viewportControl.RunJs("AMPForLink.hideCloudControl();")
    End Sub

    Private Sub AutoLoginManageAccount(objObject As Object)
        Return
    End Sub

#End Region

#Region "bluetooth"
    Private Sub tmrBluetoothDisconnect_Tick(sender As Object, e As EventArgs)
        ShowBluetoothDisconnected()
    End Sub

    Private Sub ShowBluetoothDisconnected()

    End Sub
    Private Sub tmrBlueToothAutoConnect_Tick(sender As Object, e As EventArgs)

    End Sub
#End Region

#Region "driver"
    ''' <summary>
    ''' The install runs on its own thread so the caller returns at once. The device is passed as
    ''' the thread's object parameter.
    ''' </summary>
    Private Sub StartToInstallDriver(usbDev As UsbDevice)

        Dim t As System.Threading.Thread = New Global.System.Threading.Thread(New System.Threading.ParameterizedThreadStart(AddressOf InstallDriver))
        t.Start(usbDev)
        Return

    End Sub

    ''' <summary>
    ''' Casts the thread parameter back to UsbDevice and wraps it in UsbDriverEventArgs for the
    ''' download-and-install handler.
    ''' </summary>
    Private Sub InstallDriver(objDev As Object)
        Dim dev As UsbDevice = CType(objDev, UsbDevice)
        Me.OnDoDriverDownloadInstall(New UsbDriverEventArgs(dev))
    End Sub


    Private Sub OnDoDriverDownloadInstall(sender As Object, e As UsbDriverEventArgs)
    End Sub

#End Region

End Class
