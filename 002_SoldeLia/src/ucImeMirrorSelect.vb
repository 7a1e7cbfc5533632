' A user control that offers four mutually exclusive modes (input, camera, mirror, screenshot) as
' buttons paired with radio-style pictures. SelectedType is the single source of truth: its setter
' updates every button's Select flag and picture, then raises SelectedChanged, and does so only
' when the value actually changes. On Load the control attaches the click handlers, sets localized
' captions (one wording set for education users, another otherwise), and paints the initial
' selection from SelectedType. Each click handler funnels through It.RunInMainThread into the
' setter, so all visual updates and the event happen there.
Imports quameVik.Android

Public Class ucImeMirrorSelect
    ''' <summary>
    ''' Backing field, written only by the SelectedType setter, so the visuals and SelectedChanged
    ''' stay in step with it.
    ''' </summary>
    Private _SelectedType As ImeMirrorSelectType
    Public Property SelectedType As ImeMirrorSelectType
        Set(value As ImeMirrorSelectType)
            ' Assigning the current value is a no-op with no repaint and no event; for example,
            ' setting Camera twice raises SelectedChanged only once.
            If _SelectedType <> value Then
                _SelectedType = value
                ' None is the one state where no option is marked, so all four pictures show the
                ' unselected radio.
                If _SelectedType = ImeMirrorSelectType.None Then
                    btnIme.Select = False
                    btnCamera.Select = False
                    btnMirror.Select = False
                    btnScreenShot.Select = False
                    picIme.Image = My.Resources.radio_normal
                    picCamera.Image = My.Resources.radio_normal
                    picMirror.Image = My.Resources.radio_normal
                    picScreenshot.Image = My.Resources.radio_normal
                ElseIf _SelectedType = ImeMirrorSelectType.Ime Then
                    btnIme.Select = True
                    btnCamera.Select = False
                    btnMirror.Select = False
                    btnScreenShot.Select = False
                    picIme.Image = My.Resources.radio_selected
                    picCamera.Image = My.Resources.radio_normal
                    picMirror.Image = My.Resources.radio_normal
                    picScreenshot.Image = My.Resources.radio_normal
                ElseIf _SelectedType = ImeMirrorSelectType.Camera Then
                    btnIme.Select = False
                    btnCamera.Select = True
                    btnMirror.Select = False
                    btnScreenShot.Select = False
                    picIme.Image = My.Resources.radio_normal
                    picCamera.Image = My.Resources.radio_selected
                    picMirror.Image = My.Resources.radio_normal
                    picScreenshot.Image = My.Resources.radio_normal
                ElseIf _SelectedType = ImeMirrorSelectType.ScreenShot Then
                    btnIme.Select = False
                    btnCamera.Select = False
                    btnMirror.Select = False
                    btnScreenShot.Select = True
                    picIme.Image = My.Resources.radio_normal
                    picCamera.Image = My.Resources.radio_normal
                    picMirror.Image = My.Resources.radio_normal
                    picScreenshot.Image = My.Resources.radio_selected
                Else
                    btnIme.Select = False
                    btnCamera.Select = False
                    btnMirror.Select = True
                    btnScreenShot.Select = False
                    picIme.Image = My.Resources.radio_normal
                    picCamera.Image = My.Resources.radio_normal
                    picMirror.Image = My.Resources.radio_selected
                    picScreenshot.Image = My.Resources.radio_normal
                End If
                ' Raised after the buttons and pictures are updated, so handlers that read the
                ' control see the new selection.
                RaiseEvent SelectedChanged(Me, EventArgs.empty)
            End If
        End Set
        Get
            Return _SelectedType
        End Get
    End Property

    Public Event SelectedChanged As EventHandler

    Public Sub New(dev As quameVik.Android.AirDevice)

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    ''' <summary>
    ''' Click handlers are attached here instead of in the constructor, so clicks only take effect
    ''' once the control has loaded.
    ''' </summary>
    Private Sub ucImeMirrorSelect_Load() Handles MyBase.Load
        AddHandler btnCamera.Click, AddressOf btnCamera_click
        AddHandler btnIme.Click, AddressOf btnIme_click
        AddHandler btnMirror.Click, AddressOf btnMirror_click
        AddHandler btnScreenShot.Click, AddressOf btnScreenShot_click

        ' Education users get different captions; only the English screenshot caption is computed,
        ' through GetEduScreenName.
        If UserPrefs.IsEdu Then
            lblIme.Text = LNG("手机输入", "Remote Input")
            lblMirror.Text = LNG("屏幕共享", "Screen Sharing")
            lblCamera.Text = LNG("手机摄像", "Camera")
            lblScreenshot.Text = LNG("手机屏幕", "Screenshot")
            btnIme.Text = LNG("远程访问", "Remote Access")
            btnMirror.Text = LNG("接管手机", LNG("接管手机", "Control"))
            btnCamera.Text = LNG("手机摄像头", LNG("手机摄像头", "Front Camera"))
            btnScreenShot.Text = LNG("手机屏幕", GetEduScreenName())
        Else
            lblIme.Text = LNG("手机输入", "Phone Input")
            lblMirror.Text = LNG("投屏模式", "Mirror Mode")
            lblCamera.Text = LNG("手机摄像", "Camera")
            lblScreenshot.Text = LNG("手机屏幕", "Screenshot")
            btnIme.Text = LNG("手机输入", "Phone Input")
            btnMirror.Text = LNG("接管手机", LNG("接管手机", "Control Phone"))
            btnCamera.Text = LNG("手机摄像头", LNG("手机摄像头", "Camera"))
            btnScreenShot.Text = LNG("手机屏幕", "Screenshot")
        End If

        ' All pictures are reset first, so exactly one radio ends up selected after the branch
        ' below.
        picIme.Image = My.Resources.radio_normal
        picCamera.Image = My.Resources.radio_normal
        picMirror.Image = My.Resources.radio_normal
        picScreenshot.Image = My.Resources.radio_normal


        ' Unlike the setter, this sets Select only on the chosen button and leaves the others as
        ' they are. Any value other than Ime, Camera or ScreenShot marks the mirror option, None
        ' included.
        If SelectedType = ImeMirrorSelectType.Ime Then
            picIme.Image = My.Resources.radio_selected
            btnIme.Select = True
        ElseIf SelectedType = ImeMirrorSelectType.Camera Then
            picCamera.Image = My.Resources.radio_selected
            btnCamera.Select = True
        ElseIf SelectedType = ImeMirrorSelectType.ScreenShot Then
            picScreenshot.Image = My.Resources.radio_selected
            btnScreenShot.Select = True
        Else
            picMirror.Image = My.Resources.radio_selected
            btnMirror.Select = True
        End If
    End Sub

    Private Sub btnIme_click(a As Object, c As EventArgs)
        ' The change is posted through RunInMainThread so the setter touches controls and raises
        ' SelectedChanged on the UI thread. The inner check repeats the setter's own guard.
        It.RunInMainThread(Sub()
                               If SelectedType <> ImeMirrorSelectType.Ime Then
                                   SelectedType = ImeMirrorSelectType.Ime
                               End If
                           End Sub)

    End Sub

    Private Sub btnCamera_click(a As Object, c As EventArgs)
        It.RunInMainThread(Sub()
                               If SelectedType <> ImeMirrorSelectType.Camera Then
                                   SelectedType = ImeMirrorSelectType.Camera
                               End If
                           End Sub)

    End Sub

    Private Sub btnMirror_click(a As Object, c As EventArgs)
        It.RunInMainThread(Sub()
                               ' An early exit here has the same effect as the inequality test
                               ' used by the other handlers: clicking the already selected mirror
                               ' option changes nothing.
                               If SelectedType = ImeMirrorSelectType.AirMirror Then
                                   Exit Sub
                               End If
                               SelectedType = ImeMirrorSelectType.AirMirror
                           End Sub)

    End Sub

    Private Sub btnScreenShot_click(a As Object, c As EventArgs)
        It.RunInMainThread(Sub()
                               If SelectedType <> ImeMirrorSelectType.ScreenShot Then
                                   SelectedType = ImeMirrorSelectType.ScreenShot
                               End If
                           End Sub)

    End Sub

End Class
