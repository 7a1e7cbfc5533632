' Shows a prompt whose heading, in the current language, names a device when one is set. It also
' requests a code from a web API. btnGet and btnKeepFree both call ApplyTrial, which runs
' ThreadGenerateCode on a new thread. That method downloads the response to a file, parses it as
' JSON and reports back through ShowSuccess or ShowFailed. Both of those marshal onto the UI
' thread and do nothing once the form is gone. On success a timer closes the form and clears the
' shared IsShowSNSDialog flag.
Imports quameVik.Components
Imports System.Web
Imports quameVik.Android
Imports Helper
Imports System.Threading

Public Class frmSNS
    Inherits frmPngBase
#Region "Variables"
#End Region

#Region "Events"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' The heading is replaced only when a device name is set, and only for the three languages
        ' checked; any other language keeps the designer text.
        If (quameVik.Components.SysConst.AirPlayDeviceName <> "") Then
            If (ConstP.CURRENT_LANGUAGE = Langs.zh_cn) Then
                Me.lblInfo.Text = String.Concat(quameVik.Components.SysConst.AirPlayDeviceName, "支持AirPlay镜像，使用方法:")
            ElseIf (ConstP.CURRENT_LANGUAGE = Langs.en) Then
                Me.lblInfo.Text = String.Concat(quameVik.Components.SysConst.AirPlayDeviceName, " support AirPlay, How to enable:")
            ElseIf (ConstP.CURRENT_LANGUAGE = Langs.zh_hk) Then
                Me.lblInfo.Text = String.Concat(quameVik.Components.SysConst.AirPlayDeviceName, "支援AirPlay鏡像，使用辦法:")
            End If
        End If
    End Sub

    Private Sub lblRecevice_ItemClick(ByVal sender As System.Object, ByVal e As quameVik.CoreModule.skItemInfo) Handles lblRecevice.ItemClick
        ' Items that are null or have an empty value are ignored, and "url-faq" is the only value
        ' acted on.
        If e Is Nothing OrElse String.IsNullOrEmpty(e.Value) Then Return
        Select Case e.Value
            Case "url-faq"
                If quameVik.CoreModule.NetAddressItem.SoldeLiaNeedHelp Is Nothing Then Return
                ' BeginInvoke queues the launch, so the click handler returns before Process.Start
                ' opens the help address.
                Me.BeginInvoke(New MethodInvoker(
                    Sub()
                        Process.Start(quameVik.CoreModule.NetAddressItem.SoldeLiaNeedHelp)
                    End Sub
                                               ))
        End Select
    End Sub

    Private Sub btnclose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private Sub OnUserInfoRefresh()

    End Sub

#End Region

#Region "MouseMove"
    Private Sub InitMouseMove()

    End Sub

#Region "Drag"

    Private Sub frmAbout_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub frmAbout_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub frmAbout_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

#End Region

#End Region

    Private Sub btnGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGet.Click
        ' The loading indicator shown here is closed by ShowSuccess or ShowFailed once the
        ' background request finishes.
        Me.DoShowLoading()
        Me.ApplyTrial()
    End Sub

    Public Sub ApplyTrial()
        ' The request runs off the UI thread so the form stays responsive while the download
        ' blocks.
        Dim obj As New System.Threading.Thread(New ThreadStart(AddressOf ThreadGenerateCode))
        obj.Start()
    End Sub

    Private Sub ThreadGenerateCode()
        If (ConstP.RUN_ENVIRONMENT = EnvType.TEST) Then Thread.Sleep(500)
        Dim model = New ClientModel()
        model.DeviceNo = ConstP.DEVICE_NO
        model.ApiProtocal = RequestProtocal.Post
        model.DeviceType = ConstP.WINDOWS_DEVICE_ID
        ' The target address is the base API address with the Windows device id appended.
        model.RequestUrl = NetAddressItem.WebApiGenerateCode & ConstP.WINDOWS_DEVICE_ID
        Dim result = quameVik.Android.Client.HttpDownloadFile(model)
        ' A result of "0" means the download succeeded; any other string is taken as an error
        ' message and shown as is.
        If result = "0" Then
            Try
                ' The response body is read back from the file the download wrote, and a read or
                ' parse exception is shown as its message.
                Dim str = GetFileContentByPath(Client.PairCodeFile, False)
                Dim obj = common.FromJSON(Of quameVik.Android.KeepFreeJson)(str)
                If obj.code = 200 Then
                    ShowSuccess()
                End If
            Catch ex As Exception
                ShowFailed(ex.Message, False)
            End Try
        Else
            ShowFailed(result, False)
        End If
    End Sub

    Private Sub ShowSuccess()
        ' Calls from the worker thread re-enter this method on the UI thread through a blocking
        ' Invoke.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ShowSuccess))
            Return
        End If
        ' The request can finish after the form has closed, so the UI is left untouched in that
        ' case.
        If Not Me.IsHandleCreated OrElse Me.Disposing OrElse Me.IsDisposed Then
            Return
        End If
        Me.DoCloseLoading()
        Me.picIcon.Image = My.Resources.ico_hook_accept
        Me.picIcon.Visible = True
        Me.lblInfo.Text = ConstP.LNG_KeepFreeSucc
        ' Sending the action controls to the back leaves the icon and result text in view.
        Me.btnKeepFree.SendToBack()
        Me.btnGet.SendToBack()
        Me.lnkNoHint.SendToBack()
        Me.lblRecevice.SendToBack()
        ' tmrClose_Tick closes the form when this timer fires.
        Me.tmrClose.Start()

    End Sub

    Private Sub ShowFailed(ByVal strMsg As String, ByVal blnHideForm As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String, Boolean)(AddressOf ShowFailed), strMsg, blnHideForm)
            Return
        End If
        If Not Me.IsHandleCreated OrElse Me.Disposing OrElse Me.IsDisposed Then
            Return
        End If
        Me.DoCloseLoading()
        Me.lblInfo.Text = strMsg
    End Sub

    Private Sub lnkNoHint_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNoHint.LinkClicked
        ' Clearing this shared flag keeps the dialog from being shown again.
        quameVik.Components.SysConst.IsShowSNSDialog = False
        Me.Close()
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        ' The timer is stopped first, so its tick acts only once.
        Me.tmrClose.Stop()
        quameVik.Components.SysConst.IsShowSNSDialog = False
        Me.Close()
    End Sub

    Private Sub frmSNS_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub lblInfo_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInfo.SizeChanged

    End Sub

    Private Sub btnKeepFree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeepFree.Click
        ' Unlike btnGet, this starts the request without showing the loading indicator.
        ApplyTrial()
    End Sub

End Class
