' Guides the user through connecting to one device: a guide view, a share-code view, then a
' connecting animation, with failure, manual-authorisation and in-use states shown on a label laid
' over that animation. Each Show method builds a control, swaps it into pnlMain in place of the
' view held in mCtlView, and calls SwitchView to set the caption and back button and raise
' OnConnecting. Status arrives through mSocket.OnCallBack; messages for this form's device are
' routed by ConnectStatus code to the Show methods or to OnConnectSuccess. Cancelling sets
' IsCancel, which makes ConnectDevice do nothing until a status 0 or 6 callback clears it.
Imports quameVik.Android
Imports System.Threading
Imports quameVik.Components
Imports quameVik

Partial Public Class frmConnectingDevice
    Inherits frmPngBase

#Region "事件"
#End Region

#Region "属性"

    Dim _App As IApplication

    Dim _Device As AirDevice
    ''' <summary>
    ''' ShowGuide, ShowShareCode and ShowConnecting set this True and ShowNeedManualAuth sets it
    ''' False; ShowFailed only switches to the failed view while it is True, so a failure while
    ''' awaiting manual approval changes the error text but not the caption.
    ''' </summary>
    Dim IsFirstConnect As Boolean = True
    Dim mCtlError As Control
    Dim mCtlSign As Control
    Dim mCtlView As Control
    Dim IsCancel As Boolean = False
    Dim IsconnectSuccess As Boolean = False

#End Region


    Property ShadowVisible As Boolean = True

    Enum ViewStyle
        ShowGuide
        ShowShareCode
        ShowConnecting
        ShowCurrentDevice
        ShowProgress
        ShowSuccess
        ShowSOS
        ShowFailed
        ShowError
        ShowSignal
        ShowServerConnectFailed
        ShowAndroidToAndroid
        AndroidToAndroidFailed
        ShowSetPassword
        SetPasswordFailed
        CheckPassword
    End Enum

#Region "构造函数"

    ''' <summary>
    ''' When True, mSocket_OnCallBack returns at once, so the form ignores every socket status
    ''' message.
    ''' </summary>
    Dim _blnShowCancel As Boolean = False

    Sub New(ByVal application As IApplication, ByVal device As AirDevice, Optional ByVal blnShowCancel As Boolean = False)
        MyBase.New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.SetInterface()
        _blnShowCancel = blnShowCancel


        Me._App = application

        Me._Device = device
        ' The subscription is made before any view is shown, so status messages are handled from
        ' the first view on.
        AddHandler mSocket.OnCallBack, AddressOf mSocket_OnCallBack


        ' A non-blank FingerPrint skips the guide and goes straight to the failed state; mCtlError
        ' is still Nothing here, so only the caption changes.
        If Not Me._Device.FingerPrint.Trim = String.Empty Then
            Me.ShowFailed()
            Exit Sub
        End If
        Me.ShowGuide()

    End Sub

#End Region

#Region "Guide"

    Private Sub ShowGuide()

        Me.IsFirstConnect = True

        Dim ctlGuide As New ConnectionGuide(Me._Device)

        ' Integer division centres the guide horizontally, e.g. a 600-wide panel and a 400-wide
        ' guide give x = 300 - 200 = 100, at a fixed y of 80.
        ctlGuide.Location = New Point(Me.pnlMain.Width \ 2 - ctlGuide.Width \ 2, 80)

        AddHandler ctlGuide.OnSkip, AddressOf Me.OnSkipGuide

        Me.SwitchView(ViewStyle.ShowGuide)

        ' The previous view is removed before the new one is added, so pnlMain holds only one view
        ' control at a time.
        If Not Me.mCtlView Is Nothing Then
            Me.pnlMain.Controls.Remove(Me.mCtlView)
        End If
        Me.mCtlView = ctlGuide
        Me.pnlMain.Controls.Add(ctlGuide)

    End Sub

#End Region

    Private Sub OnSkipGuide()

        Me.ShowShareCode()

    End Sub

#Region "ShareCode"

    Private Sub ShowShareCode()
        Me.IsFirstConnect = True

        Dim ctlShareCode As New ConnectionShareCode(Me._Device)

        AddHandler ctlShareCode.OnShowWeb, AddressOf OnShowWeb

        Me.SwitchView(ViewStyle.ShowShareCode)

        If Not Me.mCtlView Is Nothing Then
            Me.pnlMain.Controls.Remove(Me.mCtlView)
        End If
        Me.mCtlView = ctlShareCode
        Me.pnlMain.Controls.Add(ctlShareCode)
    End Sub

    ''' <summary>
    ''' Only changes the back-button state through SwitchView; the share-code control stays on
    ''' screen.
    ''' </summary>
    Private Sub OnShowWeb()

        Me.SwitchView(ViewStyle.ShowSOS)

    End Sub

#End Region

    Private Sub ShowSOS()

        Me.SwitchView(ViewStyle.ShowSOS)

    End Sub

#Region "Success"

    ''' <summary>
    ''' Raises OnConnectSuccess, then blocks the calling thread for one second before closing the
    ''' form through mnCloseClick.
    ''' </summary>
    Private Sub ShowSuccess()


        Me.SwitchView(ViewStyle.ShowSuccess)

        RaiseEvent OnConnectSuccess(Me._Device)

        Thread.Sleep(1000)

        Me.mnCloseClick(Nothing, Nothing)

    End Sub

#End Region

    Private Sub ShowFailed()

        If Not Me.mCtlError Is Nothing Then
            Me.mCtlError.Text = _Lang.g("ConnectingFailed")
        End If
        If Me.IsFirstConnect Then

            Me.SwitchView(ViewStyle.ShowFailed)

        End If

    End Sub

    ''' <summary>
    ''' Reads mCtlError without a Nothing check, so ShowConnecting must have run before this is
    ''' called.
    ''' </summary>
    Private Sub ShowServerConnectFailed()

        Me.mCtlError.Text = _Lang.g("ConnectingFailed")
        Me.SwitchView(ViewStyle.ShowServerConnectFailed)

    End Sub

    ''' <summary>
    ''' Created once by ShowNeedManualAuth and removed and set to Nothing by ShowConnecting, so each
    ''' new attempt starts without it.
    ''' </summary>
    Dim mCtlText As tbTextBox
    Public Sub ShowNeedManualAuth()

        Me.IsFirstConnect = False
        If Not Me.mCtlError Is Nothing Then
            Me.mCtlError.Text = _Lang.g("WaitingForAgree")
        End If

        If Me.mCtlText Is Nothing Then
            Me.mCtlText = New tbTextBox
            Me.mCtlText.TabStop = False
            Me.mCtlText.BorderStyle = Windows.Forms.BorderStyle.None
            Me.mCtlText.ReadOnly = True
            Me.mCtlText.BackColor = Color.FromArgb(237, 237, 237)
            Me.mCtlText.Font = FontManager.GetFont(12.0!)
            Me.mCtlText.TextAlign = HorizontalAlignment.Center
            Me.mCtlText.SetSize(380, 22)
            Me.mCtlText.ForeColor = Color.FromArgb(73, 74, 76)
            ' Centred horizontally at y 318, just above the spinner that ShowConnecting places at
            ' y 337.
            Me.mCtlText.Location = New Point(Me.pnlMain.Width \ 2 - Me.mCtlText.Width \ 2, 318)
            Me.pnlMain.Controls.Add(Me.mCtlText)
        End If
    End Sub

    Public Sub ShowManualAuthFailed()

        ' mCtlSign and mCtlError exist only after ShowConnecting has run.
        If Not Me.mCtlSign Is Nothing Then
            Me.mCtlSign.Visible = False
        End If
        If Not Me.mCtlError Is Nothing Then
            Me.mCtlError.Text = _Lang.g("ConnectingFailed")
        End If
        ' Switches to the failed view whatever IsFirstConnect is, unlike ShowFailed.
        Me.SwitchView(ViewStyle.ShowFailed)
    End Sub

    Public Sub ShowInUsed()

        If Not Me.mCtlSign Is Nothing Then
            Me.mCtlSign.Visible = False
        End If
        If Not Me.mCtlError Is Nothing Then
            Me.mCtlError.Text = _Lang.g("ConnectInUsed")
        End If
        Me.SwitchView(ViewStyle.ShowFailed)
    End Sub

#Region "Connecting"

    Private Sub ShowConnecting()

        Me.IsFirstConnect = True
        Dim ctlAnimation As ConnectAnimation = New ConnectAnimation

        ' A new label is made on every call and added to the animation control, so each attempt
        ' gets its own error label.
        Me.mCtlError = New tbLabel
        Me.mCtlError.BackColor = Color.FromArgb(0, 0, 0)
        Me.mCtlError.ForeColor = Color.White
        Me.mCtlError.Font = FontManager.GetFont(14.0!)
        Me.mCtlError.SetSize(380, 24)
        ' The y of minus the height (here -24) puts the label just above the top edge of the
        ' animation; x is centred on the panel width, e.g. 600 gives 300 - 190 = 110.
        Me.mCtlError.Location = New Point(Me.pnlMain.Width \ 2 - Me.mCtlError.Width \ 2, 0 - Me.mCtlError.Height)


        mCtlSign = New tbPictureBox
        mCtlSign.BackColor = Color.Transparent
        DirectCast(mCtlSign, tbPictureBox).ImageStyle = ImageState.ImageNormal
        Dim pic As System.Drawing.Bitmap = _Imgs.load("Connecting.gif")
        mCtlSign.Bounds = New System.Drawing.Rectangle(0, 0, 32, 32)
        DirectCast(mCtlSign, tbPictureBox).ImageNormal = pic
        ' Centres the 32-pixel spinner by subtracting half its width from the panel's midpoint.
        mCtlSign.Location = New Point(Me.pnlMain.Width \ 2 - 16, 337)


        ctlAnimation.Controls.Add(Me.mCtlError)
        Me.pnlMain.Controls.Add(mCtlSign)

        Me.SwitchView(ViewStyle.ShowConnecting)
        If Not Me.mCtlView Is Nothing Then
            Me.pnlMain.Controls.Remove(Me.mCtlView)
        End If
        Me.mCtlView = ctlAnimation
        Me.pnlMain.Controls.Add(ctlAnimation)

        If Not Me.mCtlText Is Nothing Then
            Me.pnlMain.Controls.Remove(Me.mCtlText)
            Me.mCtlText = Nothing
        End If

    End Sub


#End Region

#Region "---"


    ''' <summary>
    ''' Called from the constructor right after InitializeComponent to set the first caption and the
    ''' title-bar button images; hover and pressed states share one image.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        '----------------------------------------------
        '控件对外接口设置
        '----------------------------------------------
        Me.SetCaption(_Lang.g("ConnectingDevice"))

        DirectCast(btnclose, tbButton).Image_Normal = _Imgs.load("close.png")
        DirectCast(btnclose, tbButton).Image_Over = _Imgs.load("close_mov.png")
        DirectCast(btnclose, tbButton).Image_Down = _Imgs.load("close_mov.png")
        btnclose.SetSize(16, 16)
        DirectCast(btnMini, tbButton).Image_Normal = _Imgs.load("min.png")
        DirectCast(btnMini, tbButton).Image_Over = _Imgs.load("min_mov.png")
        DirectCast(btnMini, tbButton).Image_Down = _Imgs.load("min_mov.png")
        btnMini.SetSize(16, 16)
        '-----------------------------------------------------
    End Sub

#End Region


#Region "SwitchView"

    Private Sub SwitchView(ByVal style As ViewStyle)
        ' OnConnecting is raised on every view change, including the failed and success views.
        RaiseEvent OnConnecting(Me._Device, Nothing)
        ' Styles without a case here, and ShowSuccess, leave the caption and back button
        ' unchanged.
        Select Case style

            Case ViewStyle.ShowGuide

                Me.SetCaption(_Lang.g("ConnectionGuide"))
                Me.ShowBack(False)

            Case ViewStyle.ShowShareCode

                Me.SetCaption(_Lang.g("ConnectingDevice"))

            Case ViewStyle.ShowConnecting

                Me.SetCaption(_Lang.g("ConnectingDevice"))
                Me.ShowBack(True)

            Case ViewStyle.ShowFailed

                Me.SetCaption(_Lang.g("ConnectingFailed"))

            Case ViewStyle.ShowServerConnectFailed

                Me.SetCaption(_Lang.g("ConnectingFailed"))



            Case ViewStyle.ShowSuccess

            Case ViewStyle.ShowSOS
                Me.ShowBack(True)
        End Select

    End Sub

#End Region

#Region "控件回传函数"


    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The animation and its error label are built before the connect request, so status
        ' callbacks find mCtlError ready.
        Me.ShowConnecting()
        Me.ConnectDevice(Nothing, Nothing)

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' ConnectDevice ignores both arguments, so passing the device here has no effect.
        Me.ConnectDevice(Me._Device, Nothing)
    End Sub

    Public Sub ConnectDevice(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ld As AirDevice = Me._Device

        ' After a cancel, connect requests are dropped until a status 0 or 6 callback resets
        ' IsCancel.
        If Me.IsCancel Then
            Exit Sub
        End If

        If Me._Device Is Nothing Then
            Exit Sub
        End If
        RaiseEvent OnConnecting(ld, Nothing)
        mSocket.connectDevice(Me._Device)
    End Sub

    ''' <summary>
    ''' Polls about every ten seconds (two 5-second sleeps) and asks again to connect whenever
    ''' getDevice(1, 0) returns a device equal to this one; the loop has no exit.
    ''' </summary>
    Private Sub ThreadGetDevice()
        While True
            Thread.Sleep(5000)
            Dim ld As AirDevice = mSocket.getDevice(1, 0)
            If Me._Device.Equals(ld) Then
                mSocket.connectDevice(Me._Device)
            End If
            Thread.Sleep(5000)
        End While
    End Sub

#End Region


    ''' <summary>
    ''' The title-bar close button does not close the form; it raises OnCancelConnect, which
    ''' OnCancel handles.
    ''' </summary>
    Private Sub btnclose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        RaiseEvent OnCancelConnect(Me, Nothing)
    End Sub


    Private Sub btnMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMini.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub mSocket_OnCallBack(ByVal sender As Object, ByVal e As quameVik.Android.AirEventArgs)

        If Me._blnShowCancel Then
            Exit Sub
        End If

        ' Only MsgConnect messages are acted on; every other message type is ignored.
        Select Case e.Action.MsgType

            Case AirMsgType.MsgConnect
                Dim msg As AirMsgConnect = e.Action
                ' Messages about any other device are ignored.
                If Not msg.Device.Equals(Me._Device) Then
                    Exit Sub
                End If

                Select Case msg.ConnectStatus

                    ' Status 0 clears a previous cancel and forwards OnConnecting; codes not
                    ' listed below are ignored.
                    Case 0
                        Me.IsCancel = False
                        RaiseEvent OnConnecting(msg.Device, Nothing)

                    Case 2

                        ' Status 2 and 6 both report success through the event directly rather
                        ' than through ShowSuccess, so the form stays open; only 6 also clears
                        ' IsCancel.
                        Me.IsconnectSuccess = True
                        RaiseEvent OnConnectSuccess(msg.Device)

                    Case 4

                        Me.ShowFailed()

                    Case 6

                        Me.IsCancel = False
                        Me.IsconnectSuccess = True
                        RaiseEvent OnConnectSuccess(msg.Device)

                    Case 7
                        Me.ShowNeedManualAuth()
                    Case 8
                        Me.ShowManualAuthFailed()
                    Case 9
                        Me.ShowInUsed()
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' The form handles its own OnCancelConnect event, setting IsCancel before asking the socket to
    ''' cancel so that later ConnectDevice calls are ignored.
    ''' </summary>
    Private Sub OnCancel(ByVal sender As Object, ByVal args As EventArgs) Handles Me.OnCancelConnect

        Me.IsCancel = True

        mSocket.cancelConnectDevice()
    End Sub

End Class
