Imports quameVik.Android
Imports quameVik.CoreFoundation

''' <summary>
''' The call log of a phone (the main frame's GotoCallHistory opens it): each call with its
''' caller, its kind and when it was, newest first, as the phone lists them.
''' </summary>
Public Class frmCallHistory
    Inherits Form

    Private Shared mDicForms As New Dictionary(Of String, frmCallHistory)

    Private mDevice As AirDevice
    Private dgvCalls As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False,
                                               .ColumnHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .BackgroundColor = Color.White}

    ''' <summary>
    ''' Opens (or brings up) the call log of dev, read again from the phone.
    ''' </summary>
    Public Shared Function ShowCallHistory(dev As AirDevice) As frmCallHistory
        Dim frm As frmCallHistory = Nothing
        If dev.Socket Is Nothing Then dev.Socket = AirSocket.Instance
        If Not mDicForms.TryGetValue(dev.DeviceID, frm) OrElse frm.IsDisposed Then
            frm = New frmCallHistory(dev)
            mDicForms(dev.DeviceID) = frm
        End If
        frm.Show()
        frm.Activate()
        frm.LoadCalls()
        Return frm
    End Function

    Private Sub New(dev As AirDevice)
        mDevice = dev
        Me.Text = "Calls - " & dev.DeviceName
        Me.Size = New Size(420, 520)
        Me.dgvCalls.Columns.Add("colCall", "")
        Me.dgvCalls.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.dgvCalls.RowTemplate.Height = 48
        Me.dgvCalls.Name = "dgvCalls"
        Me.Controls.Add(Me.dgvCalls)
    End Sub

    ''' <summary>
    ''' The phone's call log (its "calls": number, name, date in ms, type 1 in, 2 out, 3 missed).
    ''' </summary>
    Public Sub LoadCalls()
        Me.dgvCalls.Rows.Clear()
        Dim strReply As String = mDevice.Socket.GetDataFromPhone(mDevice, AirSocket.URL_CALL_LOG)
        If String.IsNullOrEmpty(strReply) Then Return
        Dim calls As JsonArray = TryCast(JsonObject.Parse(strReply)("calls"), JsonArray)
        If calls Is Nothing Then Return
        For Each c As JsonObject In calls.OfType(Of JsonObject)().OrderByDescending(Function(x) x.getLong("date"))
            Dim strName As String = c.getString("name")
            Dim row As New tbDataGridViewCallRecordsRow()
            row.CreateCells(Me.dgvCalls)
            row.tbKey = c.getString("number")
            row.tbTitle = If(String.IsNullOrEmpty(strName), row.tbKey, strName)
            Select Case c.getInt("type")
                Case 1 : row.tbRemark = "Incoming"
                Case 2 : row.tbRemark = "Outgoing"
                Case 3 : row.tbRemark = "Missed"
                Case Else : row.tbRemark = ""
            End Select
            row.tbTime = DateTimeOffset.FromUnixTimeMilliseconds(c.getLong("date")).LocalDateTime.ToString("g")
            row.Height = Me.dgvCalls.RowTemplate.Height
            Me.dgvCalls.Rows.Add(row)
        Next
    End Sub

End Class
