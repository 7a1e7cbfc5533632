Imports System.ComponentModel
Imports BrightIdeasSoftware
Imports quameVik.Android


Imports System.Security

Partial Public Class frmFriendListview
    Inherits frmDeviceListViewBase

    Public Sub New(ByVal user As quameVik.Android.AirUser)

        ' This call is required by the designer.
        InitializeComponent()
        mUser = user

    End Sub

    Private mUser As quameVik.Android.AirUser


    ''' <summary>
    ''' Overrides without calling MyBase, so the base IntiData does not run for this form.
    ''' </summary>
    Protected Overrides Sub IntiData()
        If mUser Is Nothing Then Return
        AddHandler mUser.OnFriendRefresh, AddressOf OnFriendRefresh
        ' The list's last entry adds a friend: a click opens its name for the friend's address.
        AirFriend.AddFriendDummyFriend.DummyDevice.NickName = GetMultiLanguage("add_friend", "Add friend...")
        UpdateFriendList(Nothing)
        ' Fetched once the window is made (this runs while it is), so the listing is handed back to its thread.
        Me.BeginInvoke(New MethodInvoker(AddressOf OnRefresh))
    End Sub
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' The friends window is narrower than the list's design: Refresh keeps to the title's right edge, the
        ' search box giving way to it, and Back, which the list covers in the middle, stands at the bottom's right.
        Dim margin As Integer = btnViewList.Left
        btnRefresh.Left = pnlTitle.ClientSize.Width - btnRefresh.Width - margin
        txtSearch.Width = btnRefresh.Left - margin - txtSearch.Left
        pnlBottom.Controls.Add(btnBack)
        btnBack.Bounds = New Rectangle(pnlBottom.ClientSize.Width - btnBack.Width - margin, btnViewList.Top, btnBack.Width, btnViewList.Height)
        btnRefresh.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        txtSearch.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnBack.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ' The friends are listed by their nickname, which is also what an edit changes.
        Dim col As OLVColumn = CType(lvwDev.Columns(0), OLVColumn)
        col.AspectName = "NickName"
        col.IsEditable = True
        AddHandler lvwDev.CellEditStarting, AddressOf lvw_CellEditStarting
        AddHandler lvwDev.CellEditValidating, AddressOf lvw_CellEditValidating
        AddHandler lvwDev.MouseClick, Sub(s, e)
                                          Dim item As OLVListItem = lvwDev.GetItemAt(e.X, e.Y)
                                          If item IsNot Nothing AndAlso TypeOf item.RowObject Is AirDevice AndAlso CType(item.RowObject, AirDevice).IsAddFriend Then lvwDev.StartCellEdit(item, 0)
                                      End Sub
        ' It narrows the list to the friends whose nickname holds its text; Back clears it.
        AddHandler txtSearch.TextChanged, Sub() OnSearch()
        AddHandler btnBack.Click, Sub() OnBack()
    End Sub

    Private Sub OnFriendRefresh()
        UpdateFriendList(Nothing)
    End Sub
    Protected Overrides Sub SetInterface()

    End Sub
    ''' <summary>
    ''' Lists the friends again from the server.
    ''' </summary>
    Protected Overrides Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OnRefresh()
    End Sub
    Protected Overrides Sub OnRefresh()
        ShowLoading()
        Call New Threading.Thread(AddressOf AirSocket.Instance.GetFriendsForThreadQueue) With {.IsBackground = True}.Start(Nothing)
    End Sub
    Public Sub mDeviceControl_OnPhotoLoaded(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Public Sub OnFriendChanged(ByVal sender As Object, ByVal e As AirFriendArgs)

    End Sub

    Private Sub OnUserEvent(ByVal sender As Object, ByVal e As AirEventArgs)

    End Sub

    Private Sub UpdateFriendList(ByVal obj As Object)
        If Me.IsDisposed OrElse lvwDev Is Nothing Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Object)(AddressOf UpdateFriendList), obj)
            Return
        End If
        Dim lst As New List(Of AirDevice)
        SyncLock mUser.Friends
            For Each aFriend As AirFriend In mUser.Friends.Values
                If InStr(aFriend.DummyDevice.NickName & "", txtSearch.Text, CompareMethod.Text) > 0 Then lst.Add(aFriend.DummyDevice)
            Next
        End SyncLock
        ' While the account has no friends, the no-friend view covers the list.
        If mUser.Friends.Count = 0 Then ShowNoFriend() Else HideNoFriend()
        lst.Add(AirFriend.AddFriendDummyFriend.DummyDevice)
        lvwDev.SetObjects(lst)
        HideLoading()
    End Sub

    Protected Overrides Sub lvw_CellEditStarting(ByVal sender As Object, ByVal e As BrightIdeasSoftware.CellEditEventArgs)
        ' Only the add entry is edited here: its box starts empty for the friend's address.
        If Not CType(e.RowObject, AirDevice).IsAddFriend Then
            e.Cancel = True
        Else
            e.Control.Text = ""
        End If
    End Sub

    Protected Overrides Sub lvw_CellEditFinished(ByVal sender As Object, ByVal e As BrightIdeasSoftware.CellEditEventArgs)

    End Sub
    Private Sub SaveNickName(ByVal obj As Object)

    End Sub
    Private Sub UpdateFriendInfo(ByVal id As String, ByVal name As String, ByVal value As String)

    End Sub
    Private Sub UpdateDeviceInfo(ByVal id As String, ByVal name As String, ByVal value As String)

    End Sub

    ''' <summary>
    ''' Leaves e unchanged, so no nickname edit is cancelled or rewritten during validation.
    ''' </summary>
    Protected Overrides Sub lvw_CellEditValidating(ByVal sender As Object, ByVal e As BrightIdeasSoftware.CellEditEventArgs)
        ' The address typed on the add entry is sent as a friend request; the entry keeps its label.
        If Not CType(e.RowObject, AirDevice).IsAddFriend Then Return
        e.Cancel = True
        Dim strMail As String = CStr(e.NewValue).Trim()
        If strMail = "" Then Return
        ShowLoading()
        Call New Threading.Thread(Sub()
                                      ' An account the server does not know is told, as frmAddFriend tells a failed add.
                                      If AirSocket.Instance.AddFriend(strMail, strMail) Is Nothing AndAlso Not Me.IsDisposed Then
                                          Me.BeginInvoke(New MethodInvoker(Sub() MessageBox.Show(Me.TopLevelControl, strMail & vbCrLf & Localization.Words.sAdd, Me.TopLevelControl.Text)))
                                      End If
                                      UpdateFriendList(Nothing)
                                  End Sub) With {.IsBackground = True}.Start()
    End Sub

    Private Sub ShowNoFriend()
        If mNoFriendForm Is Nothing OrElse mNoFriendForm.IsDisposed Then
            ' It keeps its designed layout over the window, above the bottom's Back and View the device list.
            mNoFriendForm = New frmNoFriend() With {.TopLevel = False, .FormBorderStyle = FormBorderStyle.None, .Bounds = New Rectangle(0, 0, Me.ClientSize.Width, pnlBottom.Top),
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom, .AutoScaleMode = AutoScaleMode.None}
            mNoFriendForm.btnSendMail.Enabled = True
            AddHandler mNoFriendForm.SendMail, AddressOf NoFriend_SendMail
            Me.Controls.Add(mNoFriendForm)
        End If
        mNoFriendForm.Show()
        mNoFriendForm.BringToFront()
    End Sub
    Private Sub HideNoFriend()
        If mNoFriendForm IsNot Nothing Then mNoFriendForm.Hide()
    End Sub

    ''' <summary>The invitation goes to an address: the list's add entry opens for it.</summary>
    Private Sub NoFriend_SendMail(ByVal sender As Object, ByVal e As EventArgs)
        HideNoFriend()
        lvwDev.StartCellEdit(CType(lvwDev.Items(lvwDev.Items.Count - 1), OLVListItem), 0)
    End Sub
    Protected Overrides Sub OnItemAdded()

    End Sub

    Private Sub frmFriendListview_Shown(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Protected Overrides Sub OnSearch()
        UpdateFriendList(Nothing)
    End Sub

    Protected Overrides Sub OnBack()
        txtSearch.Text = ""
    End Sub

    ''' <summary>The friends window gives way to the main window's device list.</summary>
    Protected Overrides Sub OnClickViewList()
        CType(Me.TopLevelControl, Form).Close()
    End Sub



    ''' <summary>
    ''' The base DragEnter is not called, so the drop effect stays whatever e already holds.
    ''' </summary>
    Protected Overrides Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

    End Sub
End Class
