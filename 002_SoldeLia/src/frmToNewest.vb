' Tells the user that the device's app version is unsupported or needs updating, and offers a
' button that opens the store page. ShowToNewest is the entry point: it marshals onto MainForm's
' thread and shows the window non-modally; for VersionNot it then calls ReleaseHandlerForClient,
' and otherwise it waits 500 ms before showing. The constructor picks the title by type,
' InitializeTrans fills the hint labels, and closing sends a termination to the device's client
' when one exists.
Imports quameVik.Android
Imports System.Threading

Public Class frmToNewest
    Private _device As AirDevice
    Public Property Device() As AirDevice
        Get
            Return _device
        End Get
        Set(ByVal value As AirDevice)
            _device = value
        End Set
    End Property
    Private ReadOnly _type As frmToNewestType
    Public Sub New(ByVal type As frmToNewestType, ByVal dev As AirDevice)
        MyBase.New()
        Me.Device = dev
        Me.FormMode = SoldeLiaType.Screening
        Me._type = type
        InitializeComponent()
        ' InitializeTrans, called below, sets lblTitleHint to Alert_ReasonFix for every type.
        If type = frmToNewestType.VersionNot Then
            Me.lblTitle.Text = TranslateResource.Alert_ver
            Me.lblTitleHint.Text = TranslateResource.Alert_ver
        Else
            Me.lblTitle.Text = TranslateResource.Alert_APP_NM
        End If
        Me.InitializeTrans()
    End Sub


    Private Sub InitializeTrans()
        ' Any exception is swallowed, so labels not yet set keep their designer text instead of
        ' the constructor failing.
        Try
            lblTitleHint.Text = TranslateResource.Alert_ReasonFix
            If _type <> frmToNewestType.VersionNot Then
                ' The translated text holds a literal backslash-n, which is replaced with CRLF so
                ' the label breaks lines.
                lblHint1.Text = TranslateResource.Alert_MirroringFix.Replace("\n", vbCrLf)
                lblHint2.Text = TranslateResource.Alert_update_version3.Replace("\n", vbCrLf)
                lblHint3.Text = TranslateResource.Alert_DeviceEx2_dontNotify
            Else

                lblHint1.Text = TranslateResource.Alert_verNot.Replace("\n", vbCrLf)
                lblHint2.Text = TranslateResource.Alert_verNot2.Replace("\n", vbCrLf)
            End If
            btnOK.Text = TranslateResource.Alert_Ok
        Catch
        End Try
    End Sub


    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            btnclose.Image = Nothing
            btnOK.BackgroundImage = Nothing
            btnGooglePlay.BackgroundImage = Nothing
            If Not Me.Device Is Nothing Then
                ' Termination is sent only when the device and its client exist; errors are
                ' swallowed so MyBase.OnClosed still runs.
                If Me.Device.Client IsNot Nothing Then Me.Device.Client.SendTermination(Me.Device)
            End If
        Catch
        End Try
        MyBase.OnClosed(e)
    End Sub
    Public Shared Sub ShowToNewest(ByVal type As frmToNewestType, ByVal device As AirDevice)
        Application.DoEvents()
        ' Invoke blocks the caller until the window is shown, and the 500 ms Sleep runs on
        ' MainForm's thread, pausing its UI meanwhile.
        MainForm.Invoke(New MethodInvoker(Sub()
                                              If type = frmToNewestType.VersionNot Then
                                                  With New frmToNewest(type, device)
                                                      .Device = device
                                                      .Show()
                                                  End With
                                                  device.ReleaseHandlerForClient()
                                              Else
                                                  Thread.Sleep(500)
                                                  With New frmToNewest(type, device)
                                                      .Device = device
                                                      .Show()
                                                  End With
                                              End If

                                          End Sub))
    End Sub

    Private Sub btnGooglePlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGooglePlay.Click
        Try
            ' Tries the market: URI first; if Process.Start throws, it falls back to the https
            ' store page, and a second failure is ignored.
            System.Diagnostics.Process.Start("market://details?id=com.sand.airmirror")
        Catch
            Try
                System.Diagnostics.Process.Start("https://play.google.com/store/apps/details?id=com.sand.airmirror")
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' 关闭
    ''' </summary>
    Private Sub btnCloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click, btnOK.Click
        ' Both the close button and OK close the window, which reaches OnClosed and its
        ' termination step.
        Me.Close()
    End Sub

End Class
