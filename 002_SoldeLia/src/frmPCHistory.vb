' Lists saved remote-support history entries as rows in a panel, lets the user pick one, and lets
' the user clear them all. The Load event calls LoadHistory, which builds a row for each usable
' entry returned by AirRemoteSupportHistory.GetRemoteSupportHistory. A row's Selected event stores
' that entry in Tag, where SelectedHistory reads it, and then raises HistorySelected. The clear
' link clears the stored codes, rebuilds the list and raises HistoryClear. Resizes and DPI changes
' rescale the form's direct child controls against a 400×480 base size.
Imports quameVik.Android
Imports quameVik.Components
Imports quameVik
Imports quameVik.CoreModule
Imports quameVik.CoreFoundation

Public Class frmPCHistory
    Inherits tbBaseGuiForm
    Public Event HistorySelected As EventHandler
    Public Event HistoryHide As EventHandler
    Public Event HistoryClear As EventHandler
    Public ReadOnly Property SelectedHistory As AirRemoteSupportHistory
        Get
            ' TryCast gives Nothing until a row has been chosen, or when Tag holds some other
            ' type.
            Return TryCast(Me.Tag, AirRemoteSupportHistory)
        End Get
    End Property
    Private lstHistory As List(Of ucRemoteSupportHistory)

    Private BaseWidth As Integer
    Private Baseheight As Integer
    Public Sub New(Optional is_dpi As Boolean = False)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.txtForeColor = Color.White
        Me.txtHandle = New IntPtr(&HFFFFFF)
        LoadDefaultLanguage()
        ' The base size is set after InitializeComponent, so it is zero before this line; OnResize
        ' scales only once the window handle exists.
        InitBaseSize()
    End Sub
    Private Sub LoadDefaultLanguage()
    End Sub
    Private Sub InitBaseSize()
        ' This is the reference size that ZoomWidthByCtrlsOnResize scales the controls against.
        Me.BaseWidth = 400
        Me.Baseheight = 480

    End Sub
    Public Sub ShowDPI()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Me.MaximizeBox = True
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' Resize can fire before the window handle exists, and no scaling is done until it does.
        If Me.IsHandleCreated Then
            ZoomWidthByCtrlsOnResize(Me, Me.GetAllCtrlVisible(), BaseWidth, Baseheight)
        End If
    End Sub

    Public Sub ChangePosition(width As Integer, height As Integer, newDpi As UInteger)
        If Me.IsHandleCreated Then

            ZoomWidthByCtrlsOnDpiChange(Me, Me.GetAllCtrlVisible(), width, height, newDpi)
        End If
    End Sub

    Private Function GetControlName(c As Control) As String
        ' A blank or whitespace name falls back to the type name, so two unnamed Panels share the
        ' key "Panel" and the later one overwrites the earlier in the dictionary.
        If c.Name.Trim().Length > 0 Then
            Return c.Name
        End If

        Return c.[GetType]().Name
    End Function

    Public Function GetAllCtrlVisible() As Dictionary(Of String, Control)
        Dim lstCtrls As New Dictionary(Of String, Control)
        ' Only direct children of the form are collected, not controls nested inside panels.
        For Each c As Control In Me.Controls
            lstCtrls(GetControlName(c)) = c
        Next
        Return lstCtrls
    End Function

    ''' <summary>
    ''' One row per code of the saved history; the empty note when there is none.
    ''' </summary>
    Public Sub LoadHistory()
        ' Old rows are removed and disposed before rebuilding, so repeated calls from Load and
        ' Clear do not stack duplicate rows.
        If lstHistory IsNot Nothing Then
            For Each row As ucRemoteSupportHistory In lstHistory
                Me.pnlMain.Controls.Remove(row)
                row.Dispose()
            Next
        End If
        lstHistory = New List(Of ucRemoteSupportHistory)
        For Each history As AirRemoteSupportHistory In AirRemoteSupportHistory.GetRemoteSupportHistory()
            ' Entries whose code is null, empty or shorter than three characters are skipped: "12"
            ' is dropped and "123" is kept.
            If String.IsNullOrEmpty(history.Code) OrElse history.Code.Length < 3 Then Continue For
            Dim row As New ucRemoteSupportHistory(history)
            ' Docked controls added later take the top position, so the last entry added appears
            ' at the top of the panel.
            row.Dock = DockStyle.Top
            AddHandler row.Selected, AddressOf ucRemoteSupportHistory_HistorySelected
            lstHistory.Add(row)
            Me.pnlMain.Controls.Add(row)
        Next
        ' The count is taken after filtering, so a history holding only short codes still shows
        ' the empty note and disables Clear.
        Me.lblNoData.Visible = lstHistory.Count = 0
        Me.lnkClear.Enabled = lstHistory.Count > 0
        ' This runs after the rows are added, which keeps the link in front of them when they
        ' share a container.
        Me.lnkClear.BringToFront()
    End Sub

    Private Sub frmPCHistory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.LoadHistory()
    End Sub

    Private Sub ucRemoteSupportHistory_HistoryHide(sender As Object, e As EventArgs)
        RaiseEvent HistoryHide(Me, e)
    End Sub

    ''' <summary>
    ''' The clicked row's entry becomes SelectedHistory.
    ''' </summary>
    Private Sub ucRemoteSupportHistory_HistorySelected(sender As Object, e As EventArgs)
        ' The direct cast relies on Selected being wired only to rows, which happens in
        ' LoadHistory.
        Me.Tag = CType(sender, ucRemoteSupportHistory).History
        RaiseEvent HistorySelected(Me, e)
    End Sub

    Private Sub lnkClear_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked
        ' The clear runs before LoadHistory, so the rebuilt list shows the store as it is after
        ' clearing.
        AirSetting.ClearPCCastShareCode()
        Me.LoadHistory()
        ' Unlike the other two events, the sender here is the link rather than the form.
        RaiseEvent HistoryClear(Me.lnkClear, e)
        Return
    End Sub
End Class
