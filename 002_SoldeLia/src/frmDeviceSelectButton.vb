Imports quameVik.Components
Imports quameVik.Android
''' <summary>
''' A bar holding the device name button, the dropdown arrow, a loading picture and the refresh and
''' remove buttons. Which of them show depends on Settings.GUIMode and on the Loading and Button
''' methods below.
''' </summary>
Public Class frmDeviceSelectButton : Inherits tbBaseGuiForm

    ''' <summary>
    ''' The instance of Form to draw DeviceSelectButton's tbContextmenuStrip. 
    ''' </summary>
    Dim frmParentForm As Form

    ''' <summary>
    ''' The x-coord of Menu.
    ''' </summary>
    Dim intX As Integer

    ''' <summary>
    ''' How many width of the Drawing form does the ToolStripMenu contains.
    ''' </summary>
    Dim intMenuWidth As Integer

    ''' <summary>
    ''' The distance of the button to tbContextmenuStrip.
    ''' </summary>
    Dim intDistance As Integer

    ''' <summary>
    ''' The module type whose unread count is shown.
    ''' </summary>
    Dim m_uctUnreadCountType As ModuleType

    ''' <summary>
    ''' Initailizes a new instance of the frmDeviceSelectButton class
    ''' </summary>
    ''' <param name="sock">The socket of current connection.</param>
    ''' <param name="frmParam">The instance of Form to draw DeviceSelectButton's tbContextmenuStrip.</param>
    ''' <param name="uctUnreadCountType">The UnreadCountType of this device select button. 
    ''' It only connects to which digit does it shows.
    ''' </param>
    ''' <remarks></remarks>
    Public Sub New(ByVal sock As AirSocket, ByVal frmParam As Form, ByVal uctUnreadCountType As ModuleType)
        MyBase.New(sock)
        frmParentForm = frmParam
        InitializeComponent()
        ' Must follow InitializeComponent, because the setter wires btnShowAllDevice and
        ' btnShowDeviceSelectCMS, and those are Nothing until then.
        Me.UnreadCountType = uctUnreadCountType
        ResourceClass.Instance.CurrentLanguage = Settings.Language
    End Sub

    ''' <summary>
    ''' Called to know if the current device has any unread messaeg. 
    ''' </summary>
    ''' <param name="a"></param>
    ''' <param name="c"></param>
    ''' <remarks></remarks>
    Private Sub exsock_OnDeviceSelectChange(ByVal a As Object, ByVal c As AirEventArgs)
        ' CType throws InvalidCastException if the arguments are not the subclass that matches the
        ' module type. Other module types leave the unread count unchanged.
        If m_uctUnreadCountType = ModuleType.Message Then
            Dim arg As AirMessageArgs = CType(c, AirMessageArgs)
            Me.btnShowDeviceSelectCMS.UnreadCount = arg.Total
        ElseIf m_uctUnreadCountType = ModuleType.Alerts Then
            Dim arg As AirAlertArgs = CType(c, AirAlertArgs)
            Me.btnShowDeviceSelectCMS.UnreadCount = arg.Total
        End If
    End Sub

    ''' <summary>
    ''' Invoked when mouse leaves the drawing form. If the mouse is no longer
    ''' on the form, hides the deviceSelect menu.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmParentForm_MouseLeave()
        ' MousePosition is in screen coordinates. The menu stays open while the cursor is still
        ' over frmParentForm.
        If Not IsMouseOnThisForm(frmParentForm, MousePosition) Then
            tbContextmenuStrip.Hide()
        End If
    End Sub


    ''' <summary>
    ''' Inits the controls on the DeviceSelectButton
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitControls()
        Me.BackColor = Color.Transparent

        ' Only Standard mode shows the name button. The arrow is hidden only in AllInOneButton
        ' mode.
        Me.btnShowDeviceSelectCMS.Visible = Settings.GUIMode = EnumGUIMode.Standard
        Me.btnShowAllDevice.Visible = Settings.GUIMode <> EnumGUIMode.AllInOneButton
        If Settings.GUIMode = EnumGUIMode.AllInOneButton Then
            ' Moves the left edge out by one pixel and keeps the right edge where it was: Left 0
            ' becomes -1 and Width 413 becomes 414, so the right edge stays at 413.
            Me.btnShowDeviceSelectCMS.Left += -1
            Me.btnShowDeviceSelectCMS.Width += 1
        End If

    End Sub

    ''' <summary>
    ''' Sets the interface of the form. Such as set the image of the buttons.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()

        Me.btnShowAllDevice.Image = My.Resources.ResourceSharp240.ic_device_select_arrow_down_base_white_30x30_down
        Me.btnRemove.Image = My.Resources.ResourceSharp240.remove_menu_a13x13_base_dark

        ' Pic is set on top of Image only in DragDropButton mode.
        If Settings.GUIMode = EnumGUIMode.DragDropButton Then
            Me.btnShowDeviceSelectCMS.Pic = My.Resources.ResourceSharp240.ic_device_select_phone_amlogic_30x30_base_white
            Me.btnShowAllDevice.Pic = My.Resources.ResourceSharp230.Menu_BottomArrow
            Me.btnRemove.Pic = My.Resources.ResourceSharp240.ic_device_select__remove_a26x26_base_white
        End If

    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
    End Sub

    ''' <summary>
    ''' The module type whose unread count this button shows.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UnreadCountType() As ModuleType
        Get
            Return m_uctUnreadCountType
        End Get
        Set(ByVal value As ModuleType)
            m_uctUnreadCountType = value

            ' Each assignment adds these handlers again, so setting the property twice runs each
            ' handler twice per change and raises OnSelectDevice twice per click. The unread count
            ' handler is added first, so it runs before OnDeviceSelectedChange is raised again.
            AddHandler tbContextmenuStrip.OnDeviceSelectedChange, AddressOf exsock_OnDeviceSelectChange
            AddHandler tbContextmenuStrip.OnDeviceSelectedChange, AddressOf csock_OnDeviceSelectChange
            Me.btnShowAllDevice.MainMenu = tbContextmenuStrip
            AddHandler Me.btnShowDeviceSelectCMS.Click, AddressOf btnShowManualCMS_Click
        End Set
    End Property

    Private Sub btnShowManualCMS_Click()
        RaiseEvent OnSelectDevice(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Occurs when a user wants to select another device.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnSelectDevice As EventHandler

    ''' <summary>
    ''' Occurs when the select device in DevSelectButton has changed.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnDeviceSelectedChange As EventHandler(Of AirEventArgs)

    ''' <summary>
    ''' Occurs when the refresh button has clicked.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnRefreshClick As EventHandler(Of EventArgs)
    Private Sub RaiseOnRefreshClickEvent(ByVal a As Object, ByVal c As EventArgs)
        RaiseEvent OnRefreshClick(Me, c)
    End Sub

    ''' <summary>
    ''' Occurs when the remove button has clicked.
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnRemoveClick As EventHandler(Of EventArgs)
    Private Sub RaiseOnRemoveClickEvent(ByVal a As Object, ByVal c As EventArgs)
        RaiseEvent OnRemoveClick(Me, c)
    End Sub

    Private Sub RaiseOnDeviceSelectedChangeEvent(ByVal a As Object, ByVal c As AirEventArgs)
        RaiseEvent OnDeviceSelectedChange(a, c)
    End Sub

    ''' <summary>
    ''' Called when the DevSelectButton has resized.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Called when the select device in DevSelectButton has changed.
    ''' </summary>
    ''' <param name="a"></param>
    ''' <param name="c"></param>
    ''' <remarks></remarks>
    Private Sub csock_OnDeviceSelectChange(ByVal a As Object, ByVal c As AirEventArgs)
        ' Uses AirDevice's own <> operator against a newly constructed AirDevice. In
        ' AllInOneButton mode the arrow colour changes only when NewDevice equals that default.
        If tbContextmenuStrip.NewDevice <> New AirDevice Then
            If Settings.GUIMode <> EnumGUIMode.AllInOneButton Then
                Me.btnShowAllDevice.BackColor = Color.FromArgb(35, 35, 35)
            End If
        Else
            Me.btnShowAllDevice.BackColor = Color.FromArgb(35, 35, 35)
        End If
        ' Raised again with this button as sender, not the menu.
        RaiseOnDeviceSelectedChangeEvent(Me, c)
    End Sub

    Private Sub csock_OnDeviceChange(ByVal a As Object, ByVal c As AirDeviceStatusArgs)
        ' Only an offline report for the device in NewDevice changes the text. Coming back online
        ' leaves the offline text until SelectDevice runs.
        If c.Device.DeviceId = Me.tbContextmenuStrip.NewDevice.DeviceId Then
            If Not c.Online Then
                Me.btnShowDeviceSelectCMS.Text = ResourceClass.Instance.DeviceOffline
            End If
        End If
    End Sub

    Private Sub frmParentForm_MouseMove()
    End Sub

    ''' <summary>
    ''' Hides the menu of DevSelectButton
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub HideMenu()
        tbContextmenuStrip.Hide()
    End Sub

#Region "Loading"
    ''' <summary>
    ''' Selects another device.
    ''' </summary>
    ''' <param name="dev"></param>
    ''' <remarks></remarks>
    Public Sub SelectDevice(ByVal dev As AirDevice)
        ' Nothing means no device is chosen. The placeholder is left aligned and all side buttons
        ' are hidden.
        If dev Is Nothing Then
            If Settings.GUIMode <> EnumGUIMode.AllInOneButton Then
                Me.btnShowAllDevice.BackColor = Color.FromArgb(35, 35, 35)
            End If
            Me.btnShowDeviceSelectCMS.Text = ResourceClass.Instance.SelectDeviceToManage
            picLoading.Visible = False
            ' Parks refresh five pixels right of the name button: Left 0 + Width 413 + 5 gives x
            ' 418.
            btnRefresh.Location = New Point(Me.btnShowDeviceSelectCMS.Left + Me.btnShowDeviceSelectCMS.Width + 5, 2)
            btnRefresh.Visible = False
            btnRemove.Visible = False
            Me.btnShowDeviceSelectCMS.TextAlign = ContentAlignment.MiddleLeft
        Else
            Me.btnShowDeviceSelectCMS.TextAlign = ContentAlignment.MiddleCenter
            picLoading.Visible = False
            btnRefresh.Visible = True
            btnRemove.Visible = True
            Me.btnShowDeviceSelectCMS.Text = dev.MarketName
        End If
    End Sub

    Public Sub HideLoading()
        Me.btnShowDeviceSelectCMS.TextAlign = ContentAlignment.MiddleCenter
        picLoading.Visible = False
        btnRefresh.Visible = True
        btnRemove.Visible = True
    End Sub

    ''' <summary>
    ''' Called when the loading is about to show.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowLoading()
        ' Handlers run before the loading picture appears, so a handler that calls HideLoading
        ' synchronously is undone by the lines below.
        RaiseOnRefreshClickEvent(Me, New EventArgs)
        ' picLoading lies inside the name button's area (x 76 within 0 to 413), so it must be
        ' brought to the front to be seen.
        picLoading.BringToFront()
        Me.btnShowDeviceSelectCMS.TextAlign = ContentAlignment.MiddleCenter
        picLoading.Visible = True
        btnRemove.Visible = False
        btnRefresh.Visible = False
    End Sub

    ''' <summary>
    ''' Called when the remove button has clicked.
    ''' </summary>
    ''' <param name="a"></param>
    ''' <param name="c"></param>
    ''' <remarks></remarks>
    Private Sub frmDeviceSelectButton_OnRemoveClick(ByVal a As Object, ByVal c As EventArgs) Handles Me.OnRemoveClick

    End Sub
#End Region

#Region "Button"
    '''<summary>
    ''' Manually show the remove button
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowRemove()
        ' ShowRemove and ShowRefresh show only one of the two buttons at a time. SelectDevice and
        ' HideLoading show both.
        Me.btnRemove.Visible = True
        Me.btnRefresh.Visible = False
    End Sub

    Public Sub RemoveImage(ByVal imRemove As Image)
        Me.btnRemove.Image = imRemove
    End Sub

    '''<summary>
    ''' Manually show the refresh button
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowRefresh()
        Me.btnRefresh.Visible = True
        Me.btnRemove.Visible = False
    End Sub

    Public Sub HideButton()
        picLoading.Visible = False
        btnRefresh.Visible = False
        btnRemove.Visible = False
    End Sub

    Private Sub btnRefresh_click(ByVal a As System.Object, ByVal c As System.EventArgs) Handles btnRefresh.Click
        ' Goes through ShowLoading, which raises OnRefreshClick.
        ShowLoading()
    End Sub

#End Region
End Class
