''' <summary>
''' The device list of the main window's home page: the signed-in account first (the default
''' item), then the account's devices. It remembers the item selected last.
''' </summary>
Public Class frmMainLayoutCentral
    Inherits UserControl

    Private Shared mInstance As frmMainLayoutCentral
    Private mDefaultSelectItem As ListViewItem
    Private mLastSelectedItem As ListViewItem
    Private mUser As AirUser

    Public Sub New()
        Me.InitializeComponent()
        mInstance = Me
    End Sub

    Public Shared ReadOnly Property Instance As frmMainLayoutCentral
        Get
            Return mInstance
        End Get
    End Property

    Public ReadOnly Property DefaultSelectItem As ListViewItem
        Get
            Return mDefaultSelectItem
        End Get
    End Property

    ''' <summary>
    ''' Setting it selects that item in the list (Nothing clears the selection).
    ''' </summary>
    Public Property LastSelectedItem As ListViewItem
        Get
            Return mLastSelectedItem
        End Get
        Set(value As ListViewItem)
            mLastSelectedItem = value
            If value IsNot Nothing AndAlso value.ListView Is Me.lvwDevice Then
                value.Selected = True
                value.EnsureVisible()
            Else
                Me.lvwDevice.SelectedItems.Clear()
            End If
        End Set
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        mUser = Master.User
        If mUser IsNot Nothing Then
            AddHandler mUser.OnDeviceChange, AddressOf User_OnDeviceChange
        End If
        Me.RefreshDevices()
    End Sub

    Private Sub User_OnDeviceChange(sender As Object, e As AirEventArgs)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.RefreshDevices))
    End Sub

    ''' <summary>
    ''' Fills the list again; the device selected before stays selected while it is still there.
    ''' </summary>
    Public Sub RefreshDevices()
        Dim selectedKey As String = Nothing
        If mLastSelectedItem IsNot Nothing Then selectedKey = TryCast(mLastSelectedItem.Tag, String)

        Me.lvwDevice.BeginUpdate()
        Me.lvwDevice.Items.Clear()
        Dim user As AirUser = Master.User
        Dim accountText As String = GetMultiLanguage("main_my_account", "My account")
        If user IsNot Nothing AndAlso Not String.IsNullOrEmpty(user.Account) Then accountText = user.Account
        mDefaultSelectItem = Me.lvwDevice.Items.Add(accountText)

        Dim keep As ListViewItem = Nothing
        If user IsNot Nothing AndAlso user.Devices IsNot Nothing Then
            For Each pair As KeyValuePair(Of String, AirDevice) In user.Devices
                Dim item As ListViewItem = Me.lvwDevice.Items.Add(If(String.IsNullOrEmpty(pair.Value.Name), pair.Key, pair.Value.Name))
                item.Tag = pair.Key
                If pair.Key = selectedKey Then keep = item
            Next
        End If
        Me.lvwDevice.EndUpdate()

        Me.LastSelectedItem = If(keep, mDefaultSelectItem)
    End Sub

    Private Sub lvwDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwDevice.SelectedIndexChanged
        If Me.lvwDevice.SelectedItems.Count > 0 Then
            mLastSelectedItem = Me.lvwDevice.SelectedItems(0)
        End If
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            If mUser IsNot Nothing Then RemoveHandler mUser.OnDeviceChange, AddressOf User_OnDeviceChange
            If mInstance Is Me Then mInstance = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvwDevice = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'lvwDevice
        '
        Me.lvwDevice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwDevice.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName})
        Me.lvwDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDevice.FullRowSelect = True
        Me.lvwDevice.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwDevice.HideSelection = False
        Me.lvwDevice.MultiSelect = False
        Me.lvwDevice.Name = "lvwDevice"
        Me.lvwDevice.TabIndex = 0
        Me.lvwDevice.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Width = 240
        '
        'frmMainLayoutCentral
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Controls.Add(Me.lvwDevice)
        Me.Name = "frmMainLayoutCentral"
        Me.Size = New System.Drawing.Size(260, 600)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lvwDevice As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader

End Class
