Imports quameVik.Components
Partial Public Class frmNearbyTransferListHome
    ''' <summary>
    ''' One pointer window and one list per form, reused each time the view switches rather than
    ''' recreated.
    ''' </summary>
    Private frmTriangle As New frmNearbyNoDeviceGuideTriangle(True)
    Private frmTransferList As New frmNearbyTransferList

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Call Me.InitializeComponent()

        ' The list docks into the main window's content panel.
        Me.frmTransferList.TopLevel = False
        Me.frmTransferList.FormBorderStyle = FormBorderStyle.None
        Me.frmTransferList.Dock = DockStyle.Fill
        ' The list covers the message center and its header: its link at the top goes back to them.
        Dim back As New LinkLabel With {.Name = "lblBack", .Text = Languages.Trim("Common_Back", "Back"), .AutoSize = True,
            .Anchor = AnchorStyles.Top Or AnchorStyles.Right, .BackColor = Color.Transparent}
        back.Location = New Point(Me.frmTransferList.pnlTop.Width - back.PreferredWidth - 20, 20)
        AddHandler back.LinkClicked, AddressOf HideTransferList
        Me.frmTransferList.pnlTop.Controls.Add(back)
        ' A file a nearby computer sends shows in the list in the main window.
        Dim accepted As EventHandler(Of quameVik.Android.AirFileArgs) = Sub(a, c) MainForm.Invoke(New MethodInvoker(Sub() If frmMain.NoPaddingDockContentsPanel IsNot Nothing Then ShowTransferList(a, c)))
        AddHandler NearbyHelper.OnNearbyFileAccepted, accepted
        AddHandler Me.Disposed, Sub() RemoveHandler NearbyHelper.OnNearbyFileAccepted, accepted
    End Sub

    Private Sub lblGuide_LinkClicked(a As Object, c As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Call apvAppPasswayJump.Instance.Jump()
        Call Me.Close()
        Return
    End Sub

    Private Sub ShowTransferList(a As Object, c As System.EventArgs)
        ' Discovery is started when the list replaces the guide and stopped when the guide
        ' replaces the list.
        Call frmMain.NoPaddingDockContentsPanel.Controls.Remove(Me.frmTriangle)
        Call NearbyTransferManager.Instance.HideGuide()
        Call NearbyTransferManager.Instance.StartDiscovery()
        Call frmMain.NoPaddingDockContentsPanel.Controls.Add(Me.frmTransferList)
        Call Me.frmTransferList.Show()
        Call Me.frmTransferList.BringToFront()
        Call Me.frmTransferList.RefreshList()
        Return
    End Sub

    ''' <summary>
    ''' Hides the list (it stays in the panel, loaded, for the next file): the main window shows the
    ''' message center again, and discovery goes on.
    ''' </summary>
    Private Sub HideTransferList(a As Object, c As System.EventArgs)
        Call Me.frmTransferList.Hide()
    End Sub

    Private Sub ShowNoDeviceGuide(a As Object, c As System.EventArgs)
        Call frmMain.NoPaddingDockContentsPanel.Controls.Add(Me.frmTriangle)
        Call NearbyTransferManager.Instance.StopDiscovery()
        Call frmMain.NoPaddingDockContentsPanel.Controls.Remove(Me.frmTransferList)
        Return
    End Sub

End Class
