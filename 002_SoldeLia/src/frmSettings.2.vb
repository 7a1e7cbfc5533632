' Settings window for the application. The constructor subscribes the form to the application's
' user-info and settings events. ShowSettings builds a new instance and, if it is shown, opens the
' requested panel. InitControls styles the buttons and routes mouse events on the form to the base
' class. It then either applies the interface setup or switches the theme, depending on
' isChangeStyle. IniSetting fills the two folder boxes from configuration and then runs the
' remaining Init routines in a fixed order.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports AirDroid_AppUpdate.AirDroid
Imports AirDroidCast_AppUpdate.AirMirror
Imports Helper
Imports quameVik.Android
Imports quameVik.CoreModule
Imports AirDroid_CefSharp

Public Class frmSettings
    ''' <summary>
    ''' view style
    ''' </summary>
    Private Enum ViewStyle
        Notice
        LOG
    End Enum

    ''' <summary>
    ''' type style
    ''' </summary>
    Private Enum TypeStyle
        PYQ
        Email
    End Enum

    ''' <summary>
    ''' Each new instance adds its own handlers to the application's two events, so every form that
    ''' is created reacts to later refreshes and settings changes.
    ''' </summary>
    Public Sub New(mApplication As IApplication)
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

        '增加事件
        AddHandler mApplication.UserInfoRefresh, AddressOf Me.OnUserInfoRefresh
        AddHandler mApplication.SettingsChanged, AddressOf Me.OnSettingsChanged
    End Sub

    ''' <summary>
    ''' On a user-info refresh, the name display order is rebuilt and btnSave is restyled, so the
    ''' save button picks up any style change that came with the refresh.
    ''' </summary>
    Private Sub OnUserInfoRefresh()
        Me.InitSurnameNameShowOrder()
        Me.InitControlInterface()
    End Sub

    ''' <summary>
    ''' Called from InitControls only when isChangeStyle is False. It runs the font setup and then
    ''' the FPS setup.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        Me.InitFont()
        Me.InitFPS()
    End Sub

    Private Sub InitControlInterface()
        MyControlRender.ControlStyleColor(Me.btnSave)
    End Sub

    Private Sub InitUSBInterface()
        Me.chkAutoConnectUSB.Visible = False
    End Sub

    Private Sub InitFont()
    End Sub

    ''' <summary>
    ''' lst is replaced first, so after InitMouseMove(Me) it holds only the form itself. The buttons
    ''' are styled before either SetInterface or ThemeChange runs. The ChangeView click handler is
    ''' attached on every call.
    ''' </summary>
    Protected Overrides Sub InitControls()
        Me.lst = New List(Of Control)
        InitMouseMove(Me)
        MyControlRender.ControlStyleColor(Me.btnSave)
        MyControlRender.ControlStyleColor(Me.btnClearLog)
        MyControlRender.ControlStyleColor(Me.btnCreateLog)
        MyControlRender.ControlStyleColor(Me.btnOpenLog)
        MyControlRender.ControlStyleColor(Me.btnUploadJIRA)
        MyControlRender.ControlStyleColor(Me.btnUpArrow)
        MyControlRender.ControlStyleColor(Me.btnDownArrow)
        Me.txtJiraID.ThemeStyle = ThemeStyle.Light

        ' The two checks on isChangeStyle pick exactly one path. For example, False runs
        ' SetInterface and skips ThemeChange, while True does the reverse.
        If Not Me.isChangeStyle Then
            Me.SetInterface()
        End If

        AddHandler Me.btnChangeStyle.Click, AddressOf Me.ChangeView

        If Me.isChangeStyle Then
            MyThemeManager.ThemeChange(Me)
        End If
    End Sub

    ''' <summary>
    ''' Shared and initialised to True, so every caller sees the same value.
    ''' </summary>
    Public Shared ReadOnly Property CanShowBLE As Boolean = True

    ''' <summary>
    ''' Records the control in lst and attaches the three mouse handlers to it. Here it is called
    ''' only with the form, so child controls do not get these handlers.
    ''' </summary>
    Private Sub InitMouseMove(conParan As Control)
        Me.lst.Add(conParan)
        AddHandler conParan.MouseDown, AddressOf frmSettings_MouseDown
        AddHandler conParan.MouseUp, AddressOf frmSettings_MouseUp
        AddHandler conParan.MouseMove, AddressOf frmSettings_MouseMove
    End Sub

    ''' <summary>
    ''' Each of these three handlers passes only the event arguments to the matching base-class
    ''' method. The sender is dropped.
    ''' </summary>
    Private Sub frmSettings_MouseDown(sender As Object, e As MouseEventArgs)
        MyBase.frmOwner_MouseDown(e)
    End Sub

    Private Sub frmSettings_MouseMove(sender As Object, e As MouseEventArgs)
        MyBase.frmOwner_MouseMove(e)
    End Sub

    Private Sub frmSettings_MouseUp(sender As Object, e As MouseEventArgs)
        MyBase.frmOwner_MouseUp(e)
    End Sub

    ''' <summary>
    ''' A new form is built on each call. ShowPanel runs only when MySpecialUtil.ShowForm returns
    ''' True, and settingType defaults to SettingType.None.
    ''' </summary>
    Public Shared Sub ShowSettings(mApplication As IApplication, parent As Form, Optional ByVal settingType As SettingType = SettingType.None, Optional ByVal blnTopMost As Boolean = False)
        Dim frmSet = New frmSettings(mApplication) With {
            .TopMost = blnTopMost
        }

        If MySpecialUtil.ShowForm(frmSet, parent) Then
            frmSet.ShowPanel(settingType)
        End If
    End Sub


    Private Sub IniSetting()
        ' The default download path is read once and used as the fallback for both folder settings
        ' when configuration has no value.
        Dim folder As String = Config.GetDefaultDownloadPath()

        ' A box that already has text is left unchanged, so calling IniSetting again does not
        ' overwrite what the user typed. Only a blank box is filled from image_path or
        ' backup_folder.
        If Me.txtImagePath.Text = "" Then
            Me.txtImagePath.Text = Config.GetConfigValue(ConfigType.image_path, folder)
        End If

        If Me.txtBackupFolder.Text = "" Then
            Me.txtBackupFolder.Text = Config.GetConfigValue(ConfigType.backup_folder, folder)
        End If

        ' These routines run in this order after the folders are filled. InitFPS is also reached
        ' through SetInterface, so it can run twice.
        Me.InitLang()
        Me.InitFileSendFailureDispose()
        Me.InitCloseAirMirror()
        Me.InitResolution()
        Me.InitFPS()

        Me.InitCloseTime()
        Me.InitSMSCloseTime()
        Me.InitNotifyCloseTime()
        Me.InitSurnameNameSortOrder()
        Me.InitSurnameNameShowOrder()
        Me.InitUseStreaming()

        Me.InitShortcutKey()
    End Sub

    Private Sub InitShortcutKey()
    End Sub

    Public Sub ShowPanel(type As SettingType)
    End Sub


    Private Sub InitLang()
    End Sub

    Private Sub InitFileSendFailureDispose()
    End Sub

    Private Sub InitCloseAirMirror()
    End Sub

    Private Sub InitResolution()
    End Sub

    Private Sub InitFPS()
    End Sub

    Private Sub InitCloseTime()
    End Sub

    Private Sub InitSMSCloseTime()
    End Sub

    Private Sub InitNotifyCloseTime()
    End Sub

    Private Sub InitSurnameNameSortOrder()
    End Sub

    Private Sub InitSurnameNameShowOrder()
    End Sub

    Private Sub InitUseStreaming()
    End Sub

    Private Sub SaveShortcutKey()
    End Sub

    Private Sub SaveSurnameNameSortOrder()
    End Sub

    Private Sub SaveSMSCloseTime()
    End Sub

    Private Sub SaveNotifyCloseTime()
    End Sub

    Private Sub SaveCloseAirMirror()
    End Sub

    Private Sub SaveSurnameNameShowOrder()
    End Sub

    Private Sub SaveUseStreaming()
    End Sub

    Private Sub SaveUSB()
    End Sub

    Private Sub SaveFileSendFailureDispose()
    End Sub

    Private Sub SaveLang()
    End Sub

    Private Sub btnMini_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Closing the form is the only action this handler takes.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnImagePath_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnBackupFolder_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnSettings_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnTrust_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnAbout_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnBLE_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnLOG_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnAirPlay_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnUSB_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub btnNotifySetting_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub SizeChange(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnSettingsChanged(sender As Object, e As SettingsChangedEventArgs)
    End Sub

    Private Sub SwitchView(view As ViewStyle)
    End Sub

    Private Sub CheckHotkey(sender As Object)
    End Sub


    Private Sub txtHotKey_KeyDown(sender As Object, e As KeyEventArgs)
    End Sub
End Class
