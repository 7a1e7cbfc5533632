' Shows a dialog telling the user that a newer app version is available, choosing which download
' panels to show from the connected phone's flags and from whether the PC side needs updating. The
' constructor subscribes to the shared VersionChecker event and, for a PhoneSocket, to its
' disconnect event; OnFormClosed removes both. Before the form appears, a background thread may
' work out the phone's versions and write them onto the phone object. The shared _list supplies
' the devices that CheckVersion updates, and skipping adds the socket to the shared _cList.
Imports System.Threading
Imports System.Web
Imports quameVik.Android

Public Class frmCheckVersions
    Inherits SoldeLia.frmPngBase

    Private mClientSocket As AirSocket
    Private mPhoneSocket As PhoneSocket

    Private Shared _instance As frmCheckVersions
    Private Shared _list As List(Of AirDevice) = New List(Of AirDevice)()
    Private Shared _cList As List(Of AirDevice) = New List(Of AirDevice)()

    Private Sub New(soc As AirSocket, blnPCGreaterThanPhone As Boolean)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        mClientSocket = soc

        ' A domestic phone qualifies for the China panel only from version code 70 upward, unless
        ' HasDomesticOrAddedBeta is set. For example, a domestic phone at code 69 without that
        ' flag gets the Google Play panels.
        If (soc.phone.IsDomestic AndAlso soc.phone.VersionCode >= 70) OrElse soc.phone.HasDomesticOrAddedBeta Then
            pnlChina.Visible = True
            pnlGooglePlay.Visible = False
            pnlGooglePlayBeta.Visible = False
        Else
            pnlChina.Visible = False
            pnlGooglePlay.Visible = True
            pnlGooglePlayBeta.Visible = True
        End If

        ' This runs after the panel choice above, so a PC update request hides the China panel
        ' even when it was just made visible.
        If blnPCGreaterThanPhone Then
            pnlUpdatePC.Visible = True
            lblTitle.Text = ApplicationLang.Message_UpdateAirMore
            pnlChina.Visible = False
        End If

        ' VersionChecker.OnCheckVersion is a shared event, so it keeps a reference to this form
        ' until OnFormClosed removes the handler.
        AddHandler VersionChecker.OnCheckVersion, AddressOf CheckVersion

        ' Only a PhoneSocket exposes OnDisconnected, and it is kept in mPhoneSocket so that
        ' OnFormClosed can unsubscribe from the same object.
        If TypeOf soc Is PhoneSocket Then
            mPhoneSocket = soc
            AddHandler CType(soc, PhoneSocket).OnDisconnected, AddressOf SocketDisconnected
        End If
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        RemoveHandler VersionChecker.OnCheckVersion, AddressOf CheckVersion
        If mPhoneSocket IsNot Nothing Then
            RemoveHandler mPhoneSocket.OnDisconnected, AddressOf SocketDisconnected
        End If
        MyBase.OnFormClosed(e)
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' The close button is hidden, so the dialog is left through the skip or download links, or
        ' by closing when the socket disconnects.
        btnClose.Visible = False
        picTwoDimensionCode.BackgroundImage = AirResource.Get("a0")
        lblChinaTwoDimensionCode.Text = ApplicationLang.Message_PullAirMoreTo
        lblGooglePlayDownload.Text = ApplicationLang.Message_PlayDownload
        lblTwoDimensionCode.Text = ApplicationLang.Message_PullToGooglePlay
        lblDiscussion.Text = ApplicationLang.Message_UpdateSugges
        lblTitle.Text = ApplicationLang.Message_AirMoreNewVerion

        ' Any language string containing "zh" gets the Chinese QR images, and every other language
        ' gets the English ones.
        Dim lang = AirResource.GetLangInfo.ToString()
        If lang.Contains("zh") Then
            picChinaTwoDimensionCode.BackgroundImage = AirResource.Get("android_qr_zh")
            picChinaDownLoadToAndroid.BackgroundImage = AirResource.Get("adr_qr_zh")
        Else
            picChinaTwoDimensionCode.BackgroundImage = AirResource.Get("android_qr_en")
            picChinaDownLoadToAndroid.BackgroundImage = AirResource.Get("adr_qr_en")
        End If

        picDownloadPC.BackgroundImage = AirResource.Get("d0")
        lblDownloadPC.Text = ApplicationLang.Message_ClickUpdate
    End Sub

    Protected Overrides Sub BeforeFormShow()
        MyBase.BeforeFormShow()
        If Me.mClientSocket IsNot Nothing AndAlso Me.mClientSocket.phone IsNot Nothing Then
            If Me.mClientSocket.phone.HasDomesticOrAddedBeta Then
                ' The second argument is the maximum stack size, 1024*1024*10 = 10,485,760 bytes.
                ' Run executes off the UI thread.
                Dim thread As Thread = New Thread(AddressOf Run, 1024 * 1024 * 10)
                thread.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fetches the Play, beta and modification versions for the phone's package. A non-null Play
    ''' version is stored in PlayVersion, and for domestic phones the value written to Version is
    ''' picked from these candidates and AddedBetaVersion.
    ''' </summary>
    Private Sub Run()
        Dim lang = AirResource.GetLangInfo.ToString
        If Me.mClientSocket IsNot Nothing AndAlso Me.mClientSocket.phone IsNot Nothing Then
            Dim pack = Me.mClientSocket.phone.PackageName

            Dim ver = availableVersioin(pack)

            Dim verBeta = availableBetaVersion(pack)
            Dim verModification = availableModificationVersion(pack, lang)

            If ver IsNot Nothing Then
                Me.mClientSocket.phone.PlayVersion = ver
            End If
            If Me.mClientSocket.phone.IsDomestic Then
                If verModification IsNot Nothing Then
                    If Not Me.mClientSocket.phone.Modified Then
                        Me.mClientSocket.phone.Version = verModification
                        ' The modification version is kept only when it is at least
                        ' AddedBetaVersion while the phone's VersionCode is still below
                        ' AddedBetaVersionCode; otherwise AddedBetaVersion is used.
                        If Me.mClientSocket.phone.Version >= Me.mClientSocket.phone.AddedBetaVersion And Me.mClientSocket.phone.VersionCode < Me.mClientSocket.phone.AddedBetaVersionCode Then
                            Me.mClientSocket.phone.Version = verModification
                        Else
                            Me.mClientSocket.phone.Version = Me.mClientSocket.phone.AddedBetaVersion
                        End If
                    Else
                        ' For a modified phone, the beta version wins only if it is at least
                        ' AddedBetaVersion.
                        If verBeta >= Me.mClientSocket.phone.AddedBetaVersion Then
                            Me.mClientSocket.phone.Version = verBeta
                        Else
                            Me.mClientSocket.phone.Version = Me.mClientSocket.phone.AddedBetaVersion
                        End If
                    End If
                Else
                    Me.mClientSocket.phone.Version = Me.mClientSocket.phone.AddedBetaVersion
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Public shared entry point that passes the socket on to eclipseRef.
    ''' </summary>
    Public Shared Sub CheckVersions(soc As AirSocket)
        eclipseRef(soc)
    End Sub

    Private Sub lblDiscussion_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        MsgManager.ShowDetail()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub ShowWebsite(sender As Object, e As EventArgs)
        Process.Start(CDownloadInfo.FAQ)
    End Sub

    Private Sub lblSkip_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' Records the skipped device in the shared _cList, then sets DialogResult to OK before
        ' closing.
        _cList.Add(Me.mClientSocket)
        WorkComplete()
        Close()
    End Sub

    Private Sub lblDownloadPC_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' Brings the shared instance forward and shows the confirmation before the shell opens the
        ' latest download URL.
        Utils.showWindow(_instance)
        showUpdateOK()
        Process.Start(CDownloadInfo.LastestCDownloadInfo.DownloadURL)
    End Sub

    ''' <summary>
    ''' Handles VersionChecker events. Every device in _list whose app package matches gets the new
    ''' version, not just the first, and a Nothing version is ignored.
    ''' </summary>
    Private Sub CheckVersion(package As String, ByVal version As String)
        For Each dev As AirDevice In _list
            If package = dev.ApplicationManager.AirMoreApp.PackageName AndAlso version IsNot Nothing Then
                dev.ApplicationManager.AirMoreApp.Version = version
            End If
        Next
    End Sub

    Private Sub SocketDisconnected(sender As Object)
        ' Invoke blocks the raising thread until the UI thread has run the handler.
        If InvokeRequired Then
            Invoke(New Action(Of Object)(AddressOf SocketDisconnected), sender)
        Else

            Dim soc = CType(sender, AirSocket)
            ' Disconnects from other sockets are ignored, and only this dialog's own socket closes
            ' it.
            If Me.mClientSocket Is soc Then
                Close()
            End If
        End If
    End Sub

    Private Sub WorkComplete()
        If Me.InvokeRequired Then
            ' BeginInvoke queues the call without waiting. Setting DialogResult on a modally shown
            ' form closes it.
            Me.BeginInvoke(New Action(AddressOf WorkComplete))
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
