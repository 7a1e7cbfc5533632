' Holds the connection side of the frmVNC form. A shared constructor builds the state that all
' instances share: a string-keyed form lookup, a list of every form, two string-keyed USB device
' tables, the device status and one USB driver form. ConnectSucced stores its value and calls
' SetConnectSuccess only when the value changes. The query and start functions (IsFullAirMirro,
' CloseVNC, LinDeviceVnc, StartVNCServer) always return True. Most handlers and helpers have empty
' bodies, so the order in which they are called changes nothing here.
Imports quameVik.Android
Imports SoldeLia.Helper

''' <summary>
''' VNC遥控窗体
''' </summary>
''' <remarks></remarks>
Public Partial Class frmVNC
    Inherits frmPngBase

    ''' <summary>
    ''' Runs once, before the first shared member is used or the first instance is built. Because
    ''' every shared field gets its value here, no instance ever sees a Nothing collection.
    ''' </summary>
    Shared Sub New()
        mDicFrmVncSelectDevice = New Dictionary(Of String, frmVNC)
        mDicFrmVncAll = New List(Of frmVNC)
        VNCDeviceStatus = AirDeviceStatus.UnKnown
        mNeedUsbConnectedDevice = New Dictionary(Of String, String)
        mConnectedDevice = New Dictionary(Of String, Boolean)
        mHasInitUsbEvent = False
        ' One driver form, built with Nothing, is shared by every frmVNC instance for the whole
        ' life of the process.
        mDriverForm = New frmUSBDeviceControl(Nothing)
    End Sub

    ''' <summary>
    ''' Maps a string key to a string value. It starts empty, and nothing in this part of the class
    ''' adds to it.
    ''' </summary>
    Private Shared mNeedUsbConnectedDevice As Dictionary(Of String, String)

    ''' <summary>
    ''' Maps a string key to a Boolean flag. It starts empty and is shared by all instances.
    ''' </summary>
    Private Shared mConnectedDevice As Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Set to False by the shared constructor. No code in this part of the class sets it to True.
    ''' </summary>
    Private Shared mHasInitUsbEvent As Boolean

    Private Shared mDriverForm As frmUSBDeviceControl

    ''' <summary>
    ''' Backing field for ConnectSucced. It starts as False, so assigning False to a new form is
    ''' ignored by the change check.
    ''' </summary>
    Private m_ConnectSucced As Boolean

    ''' <summary>
    ''' 是否内嵌显示
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsInline As Boolean = True

    ''' <summary>
    ''' 是否可以显示授权窗口
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property CanShowAuth As Boolean = True

    ''' <summary>
    ''' 是否正在连接中
    '''只针对虚拟屏
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsConnecting As Boolean = True

    ''' <summary>
    ''' 是否连接成功
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnectSucced As Boolean
        Get
            Return m_ConnectSucced
        End Get
        Set(ByVal value As Boolean)
            ' The early return means SetConnectSuccess runs only on a real change. For example,
            ' setting True, then True again, then False calls it twice.
            If m_ConnectSucced = value Then
                Return
            End If
            m_ConnectSucced = value
            SetConnectSuccess(value)

        End Set
    End Property

    ''' <summary>
    ''' Receives the new connection state after the field has been updated. Its body is empty, so
    ''' for now the stored field is the only effect.
    ''' </summary>
    Private Sub SetConnectSuccess(ByVal value As Boolean)

    End Sub

    Public Property CloseParent As Boolean = True

#Region " 事件 "

    ''' <summary>
    ''' 新的截图已产生
    ''' </summary>
    ''' <remarks></remarks>
    Public Event NewScreenshotCallBack As EventHandler(Of AirMirrorScreenshotArgs)

#End Region

    Private Sub TestVNC(sender As Object, e As KeyEventArgs)

    End Sub

    ''' <summary>
    ''' A string-keyed lookup of forms that starts empty. AddDicFrmVncSelectDevice and
    ''' RemoveDicFrmVncSelectDevice have empty bodies, so nothing shown here fills or clears it.
    ''' </summary>
    Shared mDicFrmVncSelectDevice As Dictionary(Of String, frmVNC)

    ''' <summary>
    ''' A list of forms, created empty by the shared constructor and shared by all instances.
    ''' </summary>
    Shared mDicFrmVncAll As List(Of frmVNC)

    Private Sub AddDicFrmVncSelectDevice()
    End Sub

    Private Sub RemoveDicFrmVncSelectDevice()

    End Sub

    Private Sub timrEndVnc_Tick(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' 终止线程
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AbortThread()

    End Sub

    ''' <summary>
    ''' Returns True with no condition, so every caller takes the full-mirror path.
    ''' </summary>
    Public Shared Function IsFullAirMirro() As Boolean
        Return True
    End Function

    Private Sub ShowTop()
    End Sub

    ''' <summary>
    ''' Reports True whatever state the form is in. A caller cannot tell from the result whether
    ''' anything was closed.
    ''' </summary>
    Public Function CloseVNC() As Boolean
        Return True
    End Function

    Private Sub StartCloseTimer()

    End Sub

    Private Sub StartVDSAuthTimer()

    End Sub

    Private Sub StopVDSAuthTimer()

    End Sub

    Private Sub tmrVDSAuth_Tick(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' 最小化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnMin_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' 最大化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnMax_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' 正常大小
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNormal_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' 内嵌在主窗体中
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnInMain_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub RefreshTopTitle()
    End Sub

    ''' <summary>
    ''' Overload that takes a title string. It is separate from the parameterless RefreshTopTitle,
    ''' and both have empty bodies.
    ''' </summary>
    Private Sub RefreshTopTitle(strTitle As String)

    End Sub

    Private Sub InitMouseMove(conParan As Control)

    End Sub

    Private Sub frmLogin_MouseDown(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub frmLogin_MouseMove(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub frmLogin_MouseUp(sender As Object, e As MouseEventArgs)

    End Sub

#Region "连接手机"

    Private Sub ShowInitialize()

    End Sub

    Private Sub mtimInitalize_Tick(sender As Object, e As EventArgs)

    End Sub

    Private Sub RefreshDevice()

    End Sub

    Private Sub StartInItalize()

    End Sub

    Private Sub ShowDeviceSelect()

    End Sub

    Private Sub DeviceSelectionChanged(sender As Object, e As EventArgs)

    End Sub

#End Region

    Private Sub OnVerifyClosed(sender As Object, e As EventArgs)

    End Sub

    Private Sub User_OnDeviceChange(sender As Object, e As quameVik.Android.AirEventArgs)

    End Sub

    Private Sub ConnectDevice(dev As AirDevice)

    End Sub

#Region "uc_ConnectDevice"

    Private Sub ShowConnectDevice()
    End Sub

    Private Sub ShowConnectUSBiOSDevice()

    End Sub

    Private Sub ShowReconnectUSBiOSDevice()

    End Sub

    Private Sub ShowRestartComputer()

    End Sub

    Private Sub ShowUSBiOSConnectFailed()

    End Sub

    Private Sub ShowNeedInstallUSBiOSDeviceDriver()

    End Sub

    Private Sub ShowInstallingUSBiOSDeviceDriver()

    End Sub

    Private Sub ShowInstallingUSBAndroidDeviceDriver()

    End Sub

    Private Sub ShowUSBAndroidDeviceDriverInstallFailed()

    End Sub

    Private Sub ShowUSBAndroidDeviceADBConnectFailed()

    End Sub

    Private Sub ShowUSBAndroidDeviceConnectFailed()

    End Sub

    Private Sub HideConnectDevice()

    End Sub
#End Region

#Region "uc_ManualAuth"
    Private Sub ShowManualAuth()

    End Sub

    Private Sub ShowManualAuthFailed()

    End Sub

    Private Sub ShowManualAuthTimeout()

    End Sub

#End Region

    ''' <summary>
    ''' The dev argument is not read and True is returned. Any device, including Nothing, therefore
    ''' counts as linked.
    ''' </summary>
    Private Function LinDeviceVnc(dev As AirDevice) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Like LinDeviceVnc, it ignores dev and reports success.
    ''' </summary>
    Private Function StartVNCServer(dev As AirDevice) As Boolean
        Return True
    End Function

    Private Sub StartConnectVnc()

    End Sub

    Private Sub StartConnectUSBiOS()

    End Sub

End Class
