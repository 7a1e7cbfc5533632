Imports quameVik.Components

Partial Public Class frmAbout

    ''' <summary>
    ''' Cursor position in screen coordinates at the last drag step; each move applies only the
    ''' change since this point.
    ''' </summary>
    Private mMouseDownPoint As Point
    ''' <summary>
    ''' Set by a left-button press and cleared by any button release; mouse moves drag the window
    ''' only while it is set.
    ''' </summary>
    Private mIsMouseDown As Boolean
    Private ReadOnly mApplication As quameVik.Components.IApplication

    Public Sub New(ByVal app As quameVik.Components.IApplication)
        ' May be Nothing; ChangePosition and the feedback handler both check for that before using
        ' it.
        mApplication = app
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' 设置属性
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.InitLabels()
        Me.InitButtons()
        Me.AttachDragHandlers(Me)
        ' The label covers part of the form and would otherwise take the mouse events, so it gets
        ' the same drag handlers.
        Me.AttachDragHandlers(Me.lblTitle)
    End Sub

    Protected Overrides Sub BeforeFormShow()
        Me.ChangePosition()
    End Sub

    ''' <summary>
    ''' The program's name and the version it runs.
    ''' </summary>
    Private Sub InitLabels()
        Me.Text = GetMultiLanguage("about_title", "About")
        Me.lblTitle.Text = Application.ProductName
        Me.lblVersion.Text = GetMultiLanguage("about_version", "Version") & " " & quameVik.CoreFoundation.Common.GetSoftVersion()
        ' Left empty when the current version is already the newest.
        Me.lblUpdate.Text = If(MyUpdate.IsNewestVersion, "", MyUpdate.NewestVersion)
        Me.lblContext.Text = AirSetting.UrlOfficialWebsite
        ' The year is read from the clock when the labels are built.
        Me.lblReserved.Text = "(c) " & DateTime.Now.Year & " " & Application.CompanyName
    End Sub

    Private Sub InitButtons()
        AddHandler Me.btnOfficialWebsite.Click, AddressOf OnButtonClick1
        AddHandler Me.btnPrivacyPolicy.Click, AddressOf OnButtonClick2
        AddHandler Me.btnHelp.Click, AddressOf OnButtonClick3
        AddHandler Me.btnUpdate.Click, AddressOf OnButtonClick4
        AddHandler Me.btnFeedback.Click, AddressOf OnButtonClick5
        ' Clicking the shown URL opens the same page as the website button.
        AddHandler Me.lblContext.LinkClicked, Sub(s, e) Me.OnButtonClick1(s, e)
    End Sub

    ''' <summary>
    ''' 改变位置
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChangePosition()
        Dim owner As Form = TryCast(mApplication, Form)
        ' Centring uses the outermost form, so an embedded application form still centres on its
        ' window.
        If owner IsNot Nothing Then owner = TryCast(owner.TopLevelControl, Form)
        ' When there is no owner form or it is hidden, the window keeps its default location.
        If owner Is Nothing OrElse Not owner.Visible Then Return
        ' For example, owner Left 100 and Width 800 with this window 400 wide gives Left = 100 +
        ' 400 \ 2 = 300; the integer division drops odd pixels.
        Me.Location = New Point(owner.Left + (owner.Width - Me.Width) \ 2, owner.Top + (owner.Height - Me.Height) \ 2)
    End Sub

    Public Shared Sub ShowAbout(ByVal mApplication As quameVik.Components.IApplication)
        Dim frm As New frmAbout(mApplication)
        ' Shown modeless, and each call opens a new window.
        frm.Show()
    End Sub

    Private Sub AttachDragHandlers(ByVal ctrl As Control)
        AddHandler ctrl.MouseDown, AddressOf OnDragMouseDown
        AddHandler ctrl.MouseMove, AddressOf OnDragMouseMove
        AddHandler ctrl.MouseUp, AddressOf OnDragMouseUp
    End Sub

    Private Sub OnDragMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Return
        mIsMouseDown = True
        mMouseDownPoint = Control.MousePosition
    End Sub

    Private Sub OnDragMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not mIsMouseDown Then Return
        Dim pt As Point = Control.MousePosition
        ' For example, pressing at (500,300) and moving to (510,305) shifts the window by (10,5).
        Me.Location = New Point(Me.Left + pt.X - mMouseDownPoint.X, Me.Top + pt.Y - mMouseDownPoint.Y)
        ' Resetting the anchor each time keeps steps from adding up twice.
        mMouseDownPoint = pt
    End Sub

    Private Sub OnDragMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        mIsMouseDown = False
    End Sub

    ''' <summary>
    ''' The official website.
    ''' </summary>
    Private Sub OnButtonClick1(ByVal sender As Object, ByVal e As System.EventArgs)
        WebHelper.OpenUrlByBrowser(AirSetting.UrlOfficialWebsite)
    End Sub

    ''' <summary>
    ''' The privacy policy.
    ''' </summary>
    Private Sub OnButtonClick2(ByVal sender As Object, ByVal e As System.EventArgs)
        WebHelper.OpenUrlByBrowser(AirSetting.UrlPrivacyPolicy)
    End Sub

    ''' <summary>
    ''' The help pages.
    ''' </summary>
    Private Sub OnButtonClick3(ByVal sender As Object, ByVal e As System.EventArgs)
        WebHelper.OpenUrlByBrowser(AirSetting.UrlHelp)
    End Sub

    ''' <summary>
    ''' Checks for updates; the answer comes in its own window.
    ''' </summary>
    Private Sub OnButtonClick4(ByVal sender As Object, ByVal e As System.EventArgs)
        MyUpdate.CheckUpdate(True)
    End Sub

    ''' <summary>
    ''' Feedback for the signed-in account.
    ''' </summary>
    Private Sub OnButtonClick5(ByVal sender As Object, ByVal e As System.EventArgs)
        ' If there is no application, client or signed-in user, feedback opens with an empty
        ' account.
        Dim usr As AirUser = If(mApplication Is Nothing OrElse mApplication.Client Is Nothing, Nothing, mApplication.Client.User)
        frmFeedback.ShowFeedback(If(usr Is Nothing, "", usr.Account))
    End Sub
End Class
