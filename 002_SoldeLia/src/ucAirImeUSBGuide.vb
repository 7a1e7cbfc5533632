' A USB connection guide control that loads its localized texts, subscribes to the shared
' UsbManager events and opens help pages from its buttons and links. OnUsbChanged forwards each
' event to OnUsbChangedInvoke, which updates isFindCard from the connection type when the event
' carries no device. The skip button raises OnSkip. USBChange enables the start button only in the
' Device state and ignores a repeat of the current state. Init picks a Chinese or English
' animation for the picture box by language.
Imports quameVik.Android
Imports quameVik.CoreFoundation
Imports quameVik

Public Class ucAirImeUSBGuide

    Private langInstance As LanguageInterface

    Dim isSkip As Boolean = False

    ''' <summary>
    ''' Being Shared, this one dictionary is common to all instances.
    ''' </summary>
    Private Shared usbGuideLangDic As New Dictionary(Of String, String)

    Public Event OnUSBStartAirIMESuccess As EventHandler(Of EventArgs)

    Public Event OnSkip As EventHandler

    Dim isRetryUsb As Boolean = False

    Dim isFindCard As Boolean = False

    Public HasSuccess As Boolean

    ''' <summary>
    ''' It starts at the enum's zero value, so a first USBChange with that same state returns
    ''' without touching the button.
    ''' </summary>
    Dim currentUsbState As USBConnectState

    Public Sub New(ByVal dev As AirDevice)
        InitializeComponent()
        langInstance = quameVik.CoreFoundation.CultureLanguge.GetLang("SoldeLia.ucAirH5ImeUSBGuide")
        ' Subscribes to the device's USB manager, which keeps a reference to this control while
        ' the handlers are attached (Dispose removes them).
        AddHandler UsbManager.Manager.OnUsbChanged, AddressOf OnUsbChanged
        AddHandler UsbManager.Manager.OnUsbStateChanged, AddressOf OnUsbStateChanged
        ' 自适应高DPI
        Me.AutoScaleMode = AutoScaleMode.Dpi
    End Sub

    Private Sub btnHint_Click(sender As Object, e As EventArgs) Handles btnHint.Click
        Process.Start(langInstance("hintLink", "html/help-connect-via-usb.html"))
    End Sub

    Public Sub OnUsbChanged(sender As Object, e As UsbDeviceEventArgs)
        Me.OnUsbChangedInvoke(sender, e)
    End Sub

    Public Sub OnUsbStateChanged(sender As Object, e As UsbDeviceEventArgs)

    End Sub

    Private Sub Init()
        Dim gifUri As Uri
        ' Only the exact string "zh-CN" selects the Chinese animation; every other language
        ' string, including other Chinese variants, gets the English one.
        Select Case langInstance.LanguageString
            Case "zh-CN"
                gifUri = New Uri(String.Format("file:///{0}/air/AirIme_Enable.gif", quameVik.CoreFoundation.Folder.AppFolder))
            Case Else
                gifUri = New Uri(String.Format("file:///{0}/air/AirIme_Enable_En.gif", quameVik.CoreFoundation.Folder.AppFolder))
        End Select

        ' AbsoluteUri gives the escaped file URI string, which the picture box loads from the
        ' application folder.
        Me.picAutoSwitch.Load(gifUri.AbsoluteUri())
    End Sub

    Private Sub _OnStartUSB(state As Object)
        Me.isSkip = False
    End Sub

    Private Sub _OnUsbDriverFailed(ByVal sender As Object, ByVal e As UsbDriverEventArgs)

    End Sub

    Private Sub _OnAndroidUsbChanged(sender As Object, e As AndroidUsbEventArgs)

    End Sub

    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSkip.Click
        RaiseEvent OnSkip(Me, e)
    End Sub

    Private Sub btnStartUSB_Click(sender As Object, e As EventArgs) Handles btnStartUSB.Click
        ' With WaitOnLoad set, later Load calls on picAutoSwitch block until the image has loaded.
        Me.picAutoSwitch.WaitOnLoad = True
    End Sub

    Public Sub OnUsbChangedInvoke(sender As Object, e As UsbDeviceEventArgs)

        ' Events that carry a device leave isFindCard unchanged.
        If e.Device Is Nothing Then
            If e.ConnectionType = quameVik.CoreFoundation.ConnectionType.Connected OrElse e.ConnectionType = quameVik.CoreFoundation.ConnectionType.USBConnected Then
                Me.isFindCard = True
            Else
                Me.isFindCard = False
            End If
        End If
    End Sub

    Private Sub USBChange(ByVal state As USBConnectState)
        ' Returning early on the same state keeps the button from being set again for repeated
        ' notifications.
        If Me.currentUsbState = state Then
            Return
        End If
        Me.currentUsbState = state
        If state = USBConnectState.Device Then
            Me.btnStartUSB.Enabled = True
        Else
            Me.btnStartUSB.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' One handler serves the links in both the title and subtitle labels.
    ''' </summary>
    Private Sub linkImeHelp_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblTitle.LinkClicked, lblSubTitle.LinkClicked
        Process.Start(langInstance("MoreHelp.LinkUrl", "https://support.ApowerMirror.com/iPad-iPhone/How-to-Cast-Screen-iOS-to-PC"))
    End Sub
End Class
