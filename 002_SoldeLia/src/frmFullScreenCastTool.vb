''' <summary>
''' A floating toolbar form for a full-screen cast view turns its button clicks into public events:
''' each relay raises its event with the form as sender and passes the click's EventArgs through
''' unchanged. A context menu under the shortcut button holds key combinations, and choosing one
''' raises ShortcutKeyClick with that combination. The menu is rebuilt whenever the shared settings
''' change or the current device reports a shortcut-key change. SwitchDevice moves the device
''' subscription from one device to the next, and disposal removes both subscriptions. ShowTool and
''' HideTool keep blnToolShown in step with the form's visibility.
''' </summary>
Public Class frmFullScreenCastTool
    Public Event ListeningClick As EventHandler
    Public Event MicrophoneClick As EventHandler
    Public Event RotateClick As EventHandler
    Public Event FitClick As EventHandler '窗口缩放事件
    Public Event CloseScreenClick As EventHandler
    Public Event CloseClick As EventHandler
    Public Event ControlClick As EventHandler '控制栏展开折叠事件
    Public Event BackClick As EventHandler
    Public Event HomeClick As EventHandler
    Public Event TaskListClick As EventHandler
    Public Event ControlCenterClick As EventHandler
    Public Event NotificationClick As EventHandler
    Public Event SendUp As EventHandler
    Public Event SendDown As EventHandler
    Public Event ControlTipClick As EventHandler
    Public Event ControlTipMouseEnter As EventHandler
    Public Event CoordinateTipMouseEnter As EventHandler
    ''' <summary>
    ''' Raised from a shortcut menu item; the args carry the Keys value stored in that item's Tag.
    ''' </summary>
    Public Event ShortcutKeyClick As EventHandler(Of quameVik.Android.AirShortcutKeyArgs)
    Public Event KeyDown As EventHandler(Of KeyEventArgs)
    Public Event KeyUp As EventHandler(Of KeyEventArgs)

    ''' <summary>
    ''' Set in the constructor to five button slots, each btnFit's width plus 15, offset by
    ''' btnFit.Left; for a width of 30 and a Left of 10 that is (30 + 15) * 5 + 10 = 235.
    ''' </summary>
    Private intToolWidth As Integer
    Private blnToolShown As Boolean
    Private blnControlShown As Boolean
    Private blnKeyPressed As Boolean
    Private mLanguage As quameVik.CoreFoundation.LanguageInterface
    Public mHasEnter As Boolean
    ''' <summary>
    ''' Device whose ShortcutKeyChanged is subscribed; Nothing until SwitchDevice is first called,
    ''' which is why the removals check it first.
    ''' </summary>
    Private mDevice As quameVik.Android.AirDevice

    Public Sub New(ByVal dev As quameVik.Android.AirDevice)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

        Me.intToolWidth = (Me.btnFit.Width + 15) * 5 + Me.btnFit.Left
        ' As wide as its row of buttons, so that none is cut off at the right edge.
        Me.Width = Math.Max(Me.Width, Me.tlpMain.GetPreferredSize(Size.Empty).Width)
        ' SettingsChanged is reached through the type name, so it outlives this form; the Disposed
        ' handler added next removes this subscription so a disposed form stops rebuilding its
        ' menu.
        AddHandler quameVik.Android.AirSetting.SettingsChanged, AddressOf OnSettingsChanged
        AddHandler Me.Disposed, AddressOf OnToolDisposed
        ' Calling RefreshShortcutMenu here gives every menu item its Tag and key text before the
        ' menu can first be opened.
        RefreshShortcutToolTip()
        RefreshShortcutMenu()

    End Sub

    ''' <summary>
    ''' Detaching before reassigning keeps exactly one device subscription, even if the same device
    ''' is passed twice; dev must not be Nothing, because AddHandler on it would throw.
    ''' </summary>
    Public Sub SwitchDevice(ByVal dev As quameVik.Android.AirDevice)
        If mDevice IsNot Nothing Then RemoveHandler mDevice.ShortcutKeyChanged, AddressOf OnSettingsChanged
        mDevice = dev
        AddHandler dev.ShortcutKeyChanged, AddressOf OnSettingsChanged
        RefreshShortcutToolTip()

    End Sub

    Private Sub OnToolDisposed(ByVal sender As Object, ByVal e As EventArgs)
        RemoveHandler quameVik.Android.AirSetting.SettingsChanged, AddressOf OnSettingsChanged
        If mDevice IsNot Nothing Then RemoveHandler mDevice.ShortcutKeyChanged, AddressOf OnSettingsChanged
    End Sub

    ''' <summary>
    ''' Each item of the shortcut menu carries the key combination it sends to the phone.
    ''' </summary>
    Private Sub RefreshShortcutMenu()
        ' Combinations are matched to menu items by position, so the menu must have at most six
        ' items, all ToolStripMenuItem; a seventh would index past the array and any other item
        ' type would fail the CType.
        Dim combos() As Keys = {Keys.Control Or Keys.A, Keys.Control Or Keys.C, Keys.Control Or Keys.X, Keys.Control Or Keys.V, Keys.Control Or Keys.Z, Keys.Control Or Keys.Space}
        For i As Integer = 0 To cmuShortCut.Items.Count - 1
            Dim itm As ToolStripMenuItem = CType(cmuShortCut.Items(i), ToolStripMenuItem)
            itm.Tag = combos(i)
            ' KeysConverter turns the combination into display text, for example Keys.Control Or
            ' Keys.C into "Ctrl+C", shown at the right of the item.
            itm.ShortcutKeyDisplayString = New KeysConverter().ConvertToString(combos(i))
            ' Removing before adding keeps one Click handler per item across repeated refreshes;
            ' otherwise every settings change would add another, and a single click would raise
            ' ShortcutKeyClick several times.
            RemoveHandler itm.Click, AddressOf ShortcutKeyMenuItemClicked
            AddHandler itm.Click, AddressOf ShortcutKeyMenuItemClicked
        Next
    End Sub

    Private Sub OnShortcutKeyClick(ByVal a As Object, ByVal c As EventArgs) Handles btnShortcutKey.Click
        ' Opens the menu directly below the button, with its left edge aligned to the button's
        ' left edge.
        cmuShortCut.Show(btnShortcutKey, New Point(0, btnShortcutKey.Height))
    End Sub

    Public Sub RefreshShortcutToolTip()

    End Sub

    ''' <summary>
    ''' Any settings change rebuilds the whole menu; the event args are not read.
    ''' </summary>
    Private Sub OnSettingsChanged(ByVal a As Object, ByVal c As quameVik.Android.SettingsChangedEventArgs)
        RefreshShortcutMenu()
    End Sub


    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Return MyBase.CreateParams
        End Get
    End Property

#Region "Control Button"

    Private Sub OnListeningClick(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub OnMicrophoneClick(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    ''' <summary>
    ''' Every relay below gives listeners the form as sender, not the button, so the event itself
    ''' identifies which button was clicked.
    ''' </summary>
    Private Sub OnRotationClick(ByVal a As Object, ByVal c As EventArgs) Handles btnRotation.Click
        RaiseEvent RotateClick(Me, c)
    End Sub


    Private Sub OnFitClick(ByVal a As Object, ByVal c As EventArgs) Handles btnFit.Click
        RaiseEvent FitClick(Me, c)
    End Sub

    Private Sub OnCloseScreenClick(ByVal a As Object, ByVal c As EventArgs) Handles btnCloseScreen.Click
        RaiseEvent CloseScreenClick(Me, c)
    End Sub


    Private Sub OnExitClick(ByVal a As Object, ByVal c As EventArgs) Handles btnExit.Click
        RaiseEvent CloseClick(Me, c)
    End Sub


#End Region

    Public Sub SetListeningState(ByVal blnEnable As Boolean)
    End Sub

    Public Sub SetShortcutKeyState()

    End Sub

    Public Sub SetFitState(ByVal blnEnable As Boolean)
    End Sub

    Private Sub OnControlHelpClick(ByVal a As Object, ByVal c As EventArgs) Handles btnControlHelp.Click
    End Sub

    Private Sub ShowControlToolTip(ByVal intFruntWidth As Integer)

    End Sub

    Public Sub SwitchMicrophoneEnable(ByVal blnEnable As Boolean)
    End Sub

    Public Sub SwitchListeningEnable(ByVal blnEnable As Boolean)
    End Sub

    Private Sub OnControlClick(ByVal a As Object, ByVal c As EventArgs) Handles btnControl.Click
    End Sub

    Private Sub OnHomeClick(ByVal a As Object, ByVal c As EventArgs) Handles btnHome.Click
        RaiseEvent HomeClick(Me, c)
    End Sub

    Private Sub OnTaskClick(ByVal a As Object, ByVal c As EventArgs) Handles btnTask.Click
        RaiseEvent TaskListClick(Me, c)
    End Sub

    Private Sub OnControlCenterClick(ByVal a As Object, ByVal c As EventArgs) Handles btnControlCenter.Click
        RaiseEvent ControlCenterClick(Me, c)
    End Sub



    Public Sub ShowListeningLoading(ByVal blnIsLoading As Boolean)

    End Sub

    Public Sub ShowMicrophoneLoading(ByVal blnIsLoading As Boolean)

    End Sub

    Private Sub OnBackClick(ByVal a As Object, ByVal c As EventArgs) Handles btnBack.Click
        RaiseEvent BackClick(Me, c)
    End Sub

    ''' <summary>
    ''' The flag is set before Show, so code reacting to the form appearing already sees it as
    ''' shown.
    ''' </summary>
    Public Sub ShowTool()
        blnToolShown = True
        Me.Show()
    End Sub

    Public Sub HideTool()
        blnToolShown = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Returning True reports every command key as handled, so no key is passed on for the form's
    ''' normal command-key processing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return True
    End Function

    Private Sub OnControlTipClick(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub OnCoordinateTipMouseEnter(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub ShortcutKeyMenuItemClicked(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender must be a ToolStripItem whose Tag holds a Keys value, as RefreshShortcutMenu
        ' sets it; an item tagged Keys.Control Or Keys.V sends exactly that combination.
        RaiseEvent ShortcutKeyClick(Me, New quameVik.Android.AirShortcutKeyArgs(CType(CType(sender, ToolStripItem).Tag, Keys)))
    End Sub

    Private Sub OnToolKeyDown(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub OnToolKeyUp(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub OnSendUp(ByVal sender As Object, ByVal e As EventArgs)


    End Sub


    Private Sub OnFitMenuClick(ByVal a As Object, ByVal c As EventArgs)

    End Sub

    ''' <summary>
    ''' Up and Down relay their clicks as SendUp and SendDown, which are separate events from the
    ''' navigation buttons above.
    ''' </summary>
    Private Sub OnUpClick(ByVal a As Object, ByVal c As EventArgs) Handles btnUp.Click
        RaiseEvent SendUp(Me, c)
    End Sub


    Private Sub OnDownClick(ByVal a As Object, ByVal c As EventArgs) Handles btnDown.Click
        RaiseEvent SendDown(Me, c)
    End Sub

    Private Sub OnToolEvent(ByVal a As Object, ByVal c As EventArgs)

    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
    End Sub

    Public Sub ShowControl()

    End Sub

    Public Sub HideControl()
    End Sub

    Private Sub OnToolEvent1(ByVal a As Object, ByVal c As EventArgs)

    End Sub

    Private Sub OnToolEvent2(ByVal a As Object, ByVal c As EventArgs)


    End Sub
    Private Sub OnToolEvent3(ByVal a As Object, ByVal c As EventArgs)

    End Sub
    Private Sub OnToolEvent4(ByVal a As Object, ByVal c As EventArgs)

    End Sub
    Private Sub OnToolEvent5(ByVal a As Object, ByVal c As EventArgs)

    End Sub
    Private Sub OnToolEvent6(ByVal a As Object, ByVal c As EventArgs)
    End Sub
    Private Sub OnToolEvent7(ByVal a As Object, ByVal c As EventArgs)

    End Sub
    Private Sub OnToolEvent8(ByVal a As Object, ByVal c As EventArgs)

    End Sub


    Private Sub OnFormKeyDown(ByVal a As Object, ByVal c As Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub OnFormKeyUp(ByVal a As Object, ByVal c As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub OnMenuItemEvent1(ByVal a As Object, ByVal c As EventArgs)

    End Sub

    Private Sub OnMenuItemEvent2(ByVal a As Object, ByVal c As EventArgs)

    End Sub

End Class
