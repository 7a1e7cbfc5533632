Imports quameVik.Android

Public Class frmConnectFailedGuide
    Inherits frmAirBase

    Private _moduleType As ModuleType
    Public Event OnRetry As EventHandler

    Public Sub New(application As quameVik.Components.IApplication, moduleType As ModuleType)
        MyBase.New(application)
        InitializeComponent()
        _moduleType = moduleType
    End Sub

    ''' <summary>
    ''' Read only in InitControls and SetInterface, so set it before they run. False hides the retry
    ''' button and leaves its caption unset.
    ''' </summary>
    Public Property CanRetry As Boolean = True

    ''' <summary>
    ''' The device whose connection failed; the settings link opens the settings on it.
    ''' </summary>
    Public Property Device As AirDevice

    ''' <summary>
    ''' Set when one of the guide's commands was chosen: the guide closes.
    ''' </summary>
    Private Property CloseCommand As Boolean
        Get
            Return Me.IsDisposed
        End Get
        Set(value As Boolean)
            If value Then Me.Close()
        End Set
    End Property

    Protected Overrides Sub InitControls()
        btnRetry.Visible = CanRetry
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Text = LNG("开启投屏", "Start Mirroring")
        If CanRetry Then
            btnRetry.Text = LNG("我已授权，重试", "I have authorized, retry")
        End If

        lblHowAuthContent.Text = LNG("前往设置", "setting")
        ' The link opens the settings on the phone, so it shows where the guide has one.
        lblHowAuthContent.Visible = Device IsNot Nothing
        Me.Icon = My.Resources.air_icon

        ' Edu builds show a different guide picture. The link text stays the same.
        If UserPrefs.IsEdu Then
            lblHowAuthContent.Text = LNG("前往设置", "setting")
            picHowAuth.Image = My.Resources.open_screen_edu_failed_guide
        End If
    End Sub

    Private Sub OpenSetting(a As Object, c As LinkLabelLinkClickedEventArgs) Handles lblHowAuthContent.LinkClicked
        CloseCommand = True
        Device.showSetting()
    End Sub

    Private Sub Retry(a As Object, c As EventArgs) Handles btnRetry.Click
        CloseCommand = True
        RaiseEvent OnRetry(Me, EventArgs.empty)
    End Sub
End Class
