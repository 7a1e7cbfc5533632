' Floating action menu for one mirrored device. It wraps a row of buttons and two context menus,
' and turns each click into a public event so the owning window does the real work. Instances live
' in a shared registry keyed by a fixed prefix plus the device ID, so NewActionMenu reuses one
' form per device, and GetActionMenu and RemoveActionMenu look it up the same way. The quality
' context menu drives SwitchQuality, which stores the chosen definition on the device's mirror
' state, reshapes the menu and raises SwitchDefinition; Definition only redraws the same controls
' from a known value.
Imports quameVik.Android
Imports quameVik.Components

Public Class frmActionMenu

#Region "Constructor"
    Public Sub New(ByVal dev As AirDevice)
        InitializeComponent()
        mDevice = dev
        ' The menus' items are no controls, so they are shown in the display language here.
        For Each item As ToolStripItem In cmsQuality.Items.Cast(Of ToolStripItem)().Concat(cmsSaveAS.Items.Cast(Of ToolStripItem)())
            item.Text = TranslateData(item.Text)
        Next
        ' Removing before adding leaves exactly one subscription of OnHideActionChanged, since
        ' removing a handler that was never added is allowed and adding it twice would run it
        ' twice per raise.
        RemoveHandler HideActionChanged, AddressOf OnHideActionChanged
        AddHandler HideActionChanged, AddressOf OnHideActionChanged
    End Sub
#End Region

    Public Sub RefreshAction()
        ' Lock is disabled only when the mirror state is set and the device reports locked.
        ' Nothing here re-enables it, so it stays off until something else changes it.
        If mDevice.AirMirror IsNot Nothing AndAlso mDevice.AirMirror.IsLocked Then
            btnLock.Enabled = False
        End If
        ' The handler is called directly with Nothing for both sender and args, so it must not
        ' rely on either.
        OnHideActionChanged(Nothing, Nothing)
    End Sub

#Region "Static Methods"

    ''' <summary>
    ''' Creates a new action menu for specified device.
    ''' </summary>
    Public Shared Function NewActionMenu(ByVal dev As AirDevice) As frmActionMenu
        Dim actionMenu As frmActionMenu = Nothing
        ' One key per device ID; RemoveActionMenu and GetActionMenu rebuild the same string, so
        ' all three must build the key in the same format.
        Dim key As String = frmActionMenu.ActionMenuTotalKey & dev.ID
        ' When the key exists, actionMenu receives the stored form, so a second call for the same
        ' device returns the first instance instead of building another.
        Dim exist As Boolean = frmActionMenu.ExistsElement(key, actionMenu)
        If Not exist Then
            actionMenu = New frmActionMenu(dev)
            frmActionMenu.AddNewElement(key, actionMenu)
        End If
        Return actionMenu
    End Function
    Public Shared Sub RemoveActionMenu(ByVal dev As AirDevice)
        Dim menu As frmActionMenu = Nothing
        Dim blnExists As Boolean = frmActionMenu.ExistsElement(frmActionMenu.ActionMenuTotalKey & dev.ID, menu)
        If blnExists Then
            ' Only the registry entry is dropped here; the form is not closed or disposed by this
            ' method, and with no entry the call does nothing.
            frmActionMenu.RemoveElement(frmActionMenu.ActionMenuTotalKey & dev.ID)
        End If
    End Sub
    ''' <summary>
    ''' Tries to gets the action menu for specified device.
    ''' </summary>
    Public Shared Function GetActionMenu(ByVal dev As AirDevice) As frmActionMenu
        Dim menu As frmActionMenu = Nothing
        Dim blnExists As Boolean = frmActionMenu.ExistsElement(frmActionMenu.ActionMenuTotalKey & dev.ID, menu)
        ' The Boolean result is ignored; callers get menu as ExistsElement left it and should be
        ' ready for Nothing, its starting value.
        Return menu
    End Function
#End Region

#Region "Property"
    Public Property HideAction As ActionMenuType
    Public Property IsInFullScreen As Boolean = False
    Public Property IsAddon As Boolean = False
#End Region

#Region "Event"
    Public Event HideActionChanged As EventHandler
    ''' <summary>
    ''' Every event from here down except SwitchDefinition is raised with the clicked control as
    ''' sender and Nothing as e, so handlers must not read e; SwitchDefinition sends the form itself
    ''' and the chosen definition.
    ''' </summary>
    Public Event ScreenshotClick As EventHandler
    Public Event SaveAsClick As EventHandler
    Public Event OpenFolder As EventHandler
    Public Event SaveToClip As EventHandler
    Public Event TranscribeClice As EventHandler
    Public Event InputClick As EventHandler
    Public Event SwitchDefinition As EventHandler(Of ScreenshotDefinitionEventArgs)
    Public Event ShowQuality As EventHandler
    Public Event AmendRotate As EventHandler
    Public Event VolumnDown As EventHandler
    Public Event LockScreen As EventHandler
    Public Event TopDown As EventHandler
    Public Event BottomUp As EventHandler
    Public Event ZoomIn As EventHandler
    Public Event ZoomOut As EventHandler
    Public Event MenuClick As EventHandler
    Public Event FullClick As EventHandler
#End Region
#Region "Mouse Click button event"

    Private Sub btnScreenshot_MouseClick(sender As Object, e As EventArgs) Handles btnScreenshot.Click
        RaiseEvent ScreenshotClick(sender, Nothing)
    End Sub
    Private Sub smiSaveAs_Click(sender As Object, e As EventArgs) Handles smiSaveAs.Click
        RaiseEvent SaveAsClick(sender, Nothing)
    End Sub
    Private Sub smiOpenFolder_Click(sender As Object, e As EventArgs) Handles smiOpenFolder.Click
        RaiseEvent OpenFolder(sender, Nothing)
    End Sub
    Private Sub smiSaveToClip_Click(sender As Object, e As EventArgs) Handles smiSaveToClip.Click
        RaiseEvent SaveToClip(sender, Nothing)
    End Sub

    Private Sub btnVideo_MouseClick(sender As Object, e As EventArgs) Handles btnVideo.Click
        RaiseEvent TranscribeClice(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Raises InputClick; the menu button's click is handled by btnKeyboard_MouseClick alone.
    ''' </summary>
    Private Sub btnClick_MouseClick(sender As Object, e As EventArgs)
        RaiseEvent InputClick(sender, Nothing)
    End Sub

    Private Sub btnQuality_MouseClick(sender As Object, e As EventArgs) Handles btnQuality.Click
        RaiseEvent ShowQuality(sender, Nothing)
    End Sub

    Private Sub btnRorate_MouseClick(sender As Object, e As EventArgs) Handles btnRotate.Click
        RaiseEvent AmendRotate(sender, Nothing)
    End Sub

    Private Sub btnVolumn_MouseClick(sender As Object, e As EventArgs) Handles btnVolumn.Click
        RaiseEvent VolumnDown(sender, Nothing)
    End Sub

    Private Sub btnLock_MouseClick(sender As Object, e As EventArgs) Handles btnLock.Click
        RaiseEvent LockScreen(sender, Nothing)
    End Sub

    Private Sub btnDown_MouseClick(sender As Object, e As EventArgs) Handles btnDown.Click
        RaiseEvent TopDown(sender, Nothing)
    End Sub

    Private Sub btnUp_MouseClick(sender As Object, e As EventArgs) Handles btnUp.Click
        RaiseEvent BottomUp(sender, Nothing)
    End Sub

    Private Sub btnZoomOut_MouseClick(sender As Object, e As EventArgs) Handles btnZoomOut.Click
        RaiseEvent ZoomOut(sender, Nothing)
    End Sub

    Private Sub btnZoomIn_MouseClick(sender As Object, e As EventArgs) Handles btnZoomIn.Click
        RaiseEvent ZoomIn(sender, Nothing)
    End Sub
    Private Sub btnKeyboard_MouseClick(sender As Object, e As EventArgs) Handles btnMenu.Click
        RaiseEvent MenuClick(sender, Nothing)
    End Sub
    Private Sub btnFull_MouseClick(sender As Object, e As EventArgs) Handles btnFull.Click
        RaiseEvent FullClick(sender, Nothing)
    End Sub

    ''' <summary>
    ''' The definition button opens the quality menu under it; its items switch the definition.
    ''' </summary>
    Private Sub btnDefinition_Click(sender As Object, e As EventArgs) Handles btnDefinition.Click
        ' Offsetting by the button's height drops the menu just below the button's bottom-left
        ' corner instead of covering it.
        cmsQuality.Show(btnDefinition, 0, btnDefinition.Height)
    End Sub

#End Region

#Region "frmActionMenu Handle Methods"

    ''' <summary>
    ''' Forbid the Action EventHandle when readjust the  definition and quality 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ForbidHandle(blnForbidHandle As Boolean)
        ' True disables the screenshot and quality buttons and False re-enables them, so the two
        ' are always toggled together.
        If (blnForbidHandle = True) Then

            Me.btnScreenshot.Enabled = False
            Me.btnQuality.Enabled = False
        Else

            Me.btnScreenshot.Enabled = True
            Me.btnQuality.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' users whether to screenshot or transcribe the mokcapp ,and forbid the handle of other button event.
    ''' </summary>
    ''' <param name="blnUserTranscribe"></param>
    ''' <remarks></remarks>
    Public Sub UserTranscribe(blnUserTranscribe As Boolean)
        ' Passing True greys out both the screenshot and the video buttons at once, and False
        ' brings both back.
        Me.btnScreenshot.Enabled = Not blnUserTranscribe
        Me.btnVideo.Enabled = Not blnUserTranscribe
    End Sub

    ''' <summary>
    ''' user to EnabledTranscribe the mokcapp
    ''' </summary>
    ''' <param name="blnEnabledTranscribe"></param>
    ''' <remarks></remarks>
    Public Sub EnabledTranscribe(blnEnabledTranscribe As Boolean)
        ' Unlike UserTranscribe, this touches only the video button and leaves the screenshot
        ' button as it is.
        Me.btnVideo.Enabled = blnEnabledTranscribe
    End Sub

    Public Sub Definition(ByVal quality As ScreenshotDefinition)

        ' The button is disabled while its image and menu items change and re-enabled at the end.
        ' This method neither stores the value on the device nor raises SwitchDefinition, so it
        ' only redraws from a definition already in effect.
        btnDefinition.Enabled = False
        btnScreenshot.Enabled = True

        ' Two of the three quality items stay visible. For HD, LD is hidden while SD and HD
        ' remain, and any value outside LD, SD and HD hides SD. Only LD gets the low-quality icon.
        Select Case quality

            Case ScreenshotDefinition.LD
                tsmiLD.Visible = True
                tsmiSD.Visible = True
                tsmiHD.Visible = False
                btnDefinition.Image = My.Resources.ActionMenu.CameraQualityGreyLow
            Case ScreenshotDefinition.SD
                tsmiLD.Visible = True
                tsmiSD.Visible = True
                tsmiHD.Visible = False
                btnDefinition.Image = My.Resources.ActionMenu.CameraQualityGrey
            Case ScreenshotDefinition.HD
                tsmiLD.Visible = False
                tsmiSD.Visible = True
                tsmiHD.Visible = True
                btnDefinition.Image = My.Resources.ActionMenu.CameraQualityGrey
            Case Else
                tsmiLD.Visible = True
                tsmiSD.Visible = False
                tsmiHD.Visible = True
                btnDefinition.Image = My.Resources.ActionMenu.CameraQualityGrey
        End Select

        btnDefinition.Enabled = True
    End Sub

    ''' <summary>
    ''' Using Quality Click Event to update The right menus of the Actionmenu Dialog
    ''' </summary>
    Public Sub SwitchQuality(ByVal quality As ScreenshotDefinition)


        ' The device's mirror state is written before any UI change, so AirMirror must not be
        ' Nothing when a quality item is clicked.
        mDevice.AirMirror.Definition = quality
        Select Case quality

            Case ScreenshotDefinition.LD
                tsmiLD.Visible = True
                tsmiSD.Visible = True
                tsmiHD.Visible = False
                btnDefinition.Image = My.Resources.ActionMenu.CameraQualityGreyLow
            Case ScreenshotDefinition.SD
                tsmiLD.Visible = True
                tsmiSD.Visible = True
                tsmiHD.Visible = False
                btnDefinition.Image = My.Resources.ActionMenu.CameraQualityGrey
            Case ScreenshotDefinition.HD
                tsmiLD.Visible = False
                tsmiSD.Visible = True
                tsmiHD.Visible = True
                btnDefinition.Image = My.Resources.ActionMenu.CameraQualityGrey
            ' Unlike Definition, a value outside LD, SD and HD leaves the item visibility as it
            ' was and only resets the icon.
            Case Else
                btnDefinition.Image = My.Resources.ActionMenu.CameraQualityGrey

        End Select

        Dim args = New ScreenshotDefinitionEventArgs(quality)
        ' Video recording is enabled again after a quality change. Listeners then receive the form
        ' as sender and the definition in the args.
        btnVideo.Enabled = True

        RaiseEvent SwitchDefinition(Me, args)

    End Sub

#End Region
    ''' <summary>
    ''' Each quality item maps straight to SwitchQuality with its own definition. Clicking SD, for
    ''' example, stores SD on the device, keeps LD and SD visible, hides HD and raises
    ''' SwitchDefinition.
    ''' </summary>
    Private Sub tsmiHD_Click(sender As Object, e As EventArgs) Handles tsmiHD.Click
        SwitchQuality(ScreenshotDefinition.HD)
    End Sub
    Private Sub tsmiSD_Click(sender As Object, e As EventArgs) Handles tsmiSD.Click
        SwitchQuality(ScreenshotDefinition.SD)
    End Sub
    Private Sub tsmiLD_Click(sender As Object, e As EventArgs) Handles tsmiLD.Click
        SwitchQuality(ScreenshotDefinition.LD)
    End Sub
End Class
