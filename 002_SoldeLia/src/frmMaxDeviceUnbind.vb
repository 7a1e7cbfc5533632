' Lists the account's devices in a multi-select grid and unbinds the chosen ones. BeforeFormShow
' sets the texts, builds the grid once through LoadData, then calls GetDevice, which queues two
' thread-pool jobs: GettingDeviceList refreshes the devices over Master.Socket and sets done,
' while DeviceListLoadingUICtr shows the loading picture, polls done and marshals ShowDevices onto
' the UI thread. The fields done and errInfo are shared by these jobs, and GetDevice resets them
' before each round. Unbinding also runs on the pool and, on failure, reloads the list through the
' same path.
Imports quameVik.Android

Public Class frmMaxDeviceUnbind
    Inherits frmPngBase

    Private Shared mFrmUnbind As frmMaxDeviceUnbind = Nothing

    Friend WithEvents DataGridViewMultpleSelection1 As tbDataGridViewMultpleSelection

    ''' <summary>
    ''' Set False by GetDevice and True by GettingDeviceList once its check finishes;
    ''' DeviceListLoadingUICtr waits on it.
    ''' </summary>
    Private done As Boolean
    ''' <summary>
    ''' Empty means no error, and ShowDevices then hides lblErrInfo.
    ''' </summary>
    Private errInfo As String

    Public Sub New(ByVal mApplication As quameVik.Components.IApplication)
        MyBase.New()
        Me.FormMode = SoldeLiaType.Screening
        InitializeComponent()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.lblStepContent3.Visible = False
    End Sub

    Private Sub InitializeText()
        Me.lblTitle.Text = TranslateResource.DeviceBind_BindWithOtherLogin
        Me.lblContent.Text = TranslateResource.DeviceBind_BindWithOtherLogin2
        Me.lblStepContent3.Text = TranslateResource.DeviceBind_BindWithOtherLogin3
        Me.btnGoPremium.Text = TranslateResource.DeviceBind_BindWithOtherLogin4
        Me.btnUnbind.Text = TranslateResource.DeviceBind_Unbind
    End Sub
    ''' <summary>The list of the account's devices (several may be chosen) in pnlDgv, the unbind button and Go Premium.</summary>
    Private Sub LoadData()
        ' LoadData runs on every BeforeFormShow; returning once the grid exists keeps a single
        ' grid and stops the click handlers from being added twice, which would unbind twice per
        ' click.
        If Me.DataGridViewMultpleSelection1 IsNot Nothing Then Return
        Me.DataGridViewMultpleSelection1 = New tbDataGridViewMultpleSelection() With {.Name = "dgvDevices", .Dock = DockStyle.Fill,
            .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False, .ColumnHeadersVisible = False, .MultiSelect = True,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .BackgroundColor = Color.White}
        Me.DataGridViewMultpleSelection1.Columns.Add("colName", "")
        Me.DataGridViewMultpleSelection1.Columns.Add("colModel", "")
        Me.pnlDgv.Controls.Add(Me.DataGridViewMultpleSelection1)
        AddHandler Me.DataGridViewMultpleSelection1.MouseUp, AddressOf OnDgvSelectedChanged
        ' Both MouseUp and SelectionChanged call DgvOK, so the unbind button follows the selection
        ' however it changes.
        AddHandler Me.DataGridViewMultpleSelection1.SelectionChanged, Sub(s, e) DgvOK()
        AddHandler Me.btnUnbind.Click, AddressOf btnUnbind_Click
        ' Go Premium: the account's membership, where one is got (frmFreeMembership).
        AddHandler Me.btnGoPremium.Click, Sub(s, e) frmFreeMembership.Instance.ShowMe(Me)
    End Sub

    ''' <summary>The account's devices as rows, once GettingDeviceList has read them.</summary>
    Private Sub ShowDevices()
        picLoading.Visible = False
        lblErrInfo.Text = errInfo
        lblErrInfo.Visible = errInfo <> ""
        Me.DataGridViewMultpleSelection1.Rows.Clear()
        If Master.User IsNot Nothing Then
            For Each dev As AirDevice In Master.User.Devices.Values
                ' A device with a null or empty name is shown by its DeviceID; Rows.Add returns
                ' the new row's index, which is used to tag that row with its device so
                ' btnUnbind_Click can read it back.
                Dim i As Integer = Me.DataGridViewMultpleSelection1.Rows.Add(If(String.IsNullOrEmpty(dev.Name), dev.DeviceID, dev.Name), dev.model)
                Me.DataGridViewMultpleSelection1.Rows(i).Tag = dev
            Next
        End If
        ' Nothing starts selected, so DgvOK leaves the unbind button disabled until the user picks
        ' a row.
        Me.DataGridViewMultpleSelection1.ClearSelection()
        DgvOK()
    End Sub

    ''' <summary>Takes the chosen devices off the account; the window closes with OK once they are gone.</summary>
    Private Sub btnUnbind_Click(sender As Object, e As EventArgs)
        ' The devices are read from the grid here on the UI thread, before the work is queued, so
        ' the worker never touches the grid.
        Dim devices As List(Of AirDevice) = Me.DataGridViewMultpleSelection1.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.Tag, AirDevice)).ToList()
        ' Disabled while the work runs so a second click cannot start another unbind.
        btnUnbind.Enabled = False
        Threading.ThreadPool.QueueUserWorkItem(
            Sub(o)
                ' All stops at the first device whose UnbindDevice returns False, so later devices
                ' are not tried; ok is also False when there is no socket.
                Dim ok As Boolean = Master.Socket IsNot Nothing AndAlso devices.All(Function(d) Master.Socket.UnbindDevice(d))
                ' The result is handled through BeginInvoke because DialogResult, Close and
                ' GetDevice must run on the UI thread.
                Me.BeginInvoke(New MethodInvoker(
                    Sub()
                        If ok Then
                            Me.DialogResult = DialogResult.OK
                            Me.Close()
                        Else
                            errInfo = LNG("解绑失败", "The device could not be unbound")
                            ' Reloads the list; ShowDevices clears the selection, so the button
                            ' stays disabled until rows are chosen again.
                            GetDevice()
                        End If
                    End Sub))
            End Sub)
    End Sub

    ''' <summary>Closes the window without unbinding; the binding that asked for it is not made.</summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' When the form is shown with ShowDialog, setting DialogResult closes it and hands Cancel
        ' to the caller.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Protected Overrides Sub BeforeFormShow()
        Me.lblStepContent3.Visible = False
        InitializeText()
        LoadData()
        GetDevice()
    End Sub
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
    End Sub

    Private Sub DgvOK()
        ' The button is enabled only while at least one row is selected.
        If Me.DataGridViewMultpleSelection1.SelectedRows.Count > 0 Then
            btnUnbind.Enabled = True
        Else
            btnUnbind.Enabled = False
        End If
    End Sub

    Private Sub GetDevice()
        done = False
        errInfo = ""
        ' GettingDeviceList runs alongside the loader, which only polls done, so the two can start
        ' in either order.
        Threading.ThreadPool.QueueUserWorkItem(AddressOf GettingDeviceList)
        Threading.ThreadPool.QueueUserWorkItem(AddressOf DeviceListLoadingUICtr)
    End Sub


    ''' <summary>
    ''' 显示未开启通知的指导页面
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub ShowOpenNotyGuidance(ByVal mApplication As quameVik.Components.IApplication, ByVal dev As AirDevice)
    End Sub

    Private Sub OnDgvSelectedChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        DgvOK()
    End Sub
    Private Sub OnDgvValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        DgvOK()
        ' The warning picture shows only while no error text is shown.
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub
    Private Sub OnDgvPnlMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        DgvOK()
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub
    Private Sub OnDgvPnlMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        DgvOK()
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub
    Private Sub OnDgvMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        DgvOK()
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub
    Private Sub OnDgvMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        DgvOK()
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub

    ''' <summary>Reads the account's devices from the account server; done once it answered.</summary>
    Private Sub GettingDeviceList(ByVal state As Object)
        ' errInfo is set when there is no socket or RefreshDevices returns False; done is set
        ' after the check either way, so the loader stops waiting on failure too.
        If Master.Socket Is Nothing OrElse Not Master.Socket.RefreshDevices() Then errInfo = LNG("无法获取设备列表", "The devices could not be read")
        done = True
    End Sub

    ''' <summary>The loading picture shows until the list is read; then the devices.</summary>
    Private Sub DeviceListLoadingUICtr(ByVal state As Object)
        ' This runs on a pool thread, so the picture is changed through BeginInvoke.
        Me.BeginInvoke(New MethodInvoker(Sub() picLoading.Visible = True))
        While Not done
            ' Polled every 100 ms, so the list appears up to about 100 ms after done is set.
            Threading.Thread.Sleep(100)
        End While
        Me.BeginInvoke(New MethodInvoker(AddressOf ShowDevices))
    End Sub


End Class
