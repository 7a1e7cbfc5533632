' Shows a modal guidance dialog for an AirDevice from one shared form, with minimize, close and a
' checkbox that records in tbRegeditHelper whether the guidance should appear again.
' ShowOpenNotyGuidance creates or reuses the form, hands it the application and device, and shows
' it modally. Closing only hides it, so the shared instance survives for later calls.
Imports quameVik.Android
Imports quameVik.Common

Public Class frmOpenNotyGuidance
    Inherits frmPngBase

    ''' <summary>
    ''' Sets the background and button images before wiring the handlers, then passes the device to
    ''' RiseHandler_DevicesInfoChanged, the same call the reuse path in ShowOpenNotyGuidance makes.
    ''' </summary>
    Public Sub New(ByVal mApplication As IApplication, ByVal dev As AirDevice)
        InitializeComponent()
        Me.mApplication = mApplication
        Me.SetInterface()
        Me.InitFont()
        Me.InitLocationSize()
        AddHandler Me.btnMini.Click, AddressOf btnMini_Click
        AddHandler Me.btnClose.Click, AddressOf btnClose_Click
        AddHandler Me.cbShowOpenNotifyGuiDance.CheckedChanged, AddressOf Me.cbShowOpenNotifyGuiDance_CheckedChanged
        RiseHandler_DevicesInfoChanged(dev)
    End Sub
    Protected Overrides Sub SetInterface()
        Me.SetBackgroundImage(My.Resources.ResourcesManager.bg_openter)
    End Sub

    Protected Overrides Sub BeforeFormShow()

    End Sub
    Private Sub InitFont()
        Me.btnClose.ImageNormal = My.Resources.ResourcesManager.btn_close_n
        Me.btnClose.ImageDown = My.Resources.ResourcesManager.btn_close_d
        Me.btnClose.ImageHover = My.Resources.ResourcesManager.btn_close_h

    End Sub
    Private Sub InitLocationSize()

    End Sub

    ''' <summary>
    ''' Holds the single shared dialog between calls to ShowOpenNotyGuidance.
    ''' </summary>
    Private Shared mOpenNotyGuidanceFrom As frmOpenNotyGuidance = Nothing
    Public Shared Sub ShowOpenNotyGuidance(mApplication As IApplication, dev As AirDevice)
        ' Only builds a new form when none exists or the last one was disposed, so one dialog is
        ' shared; a reused form takes the current application and device on each call.
        If mOpenNotyGuidanceFrom Is Nothing OrElse mOpenNotyGuidanceFrom.IsDisposed Then
            mOpenNotyGuidanceFrom = New frmOpenNotyGuidance(mApplication, dev)
        Else
            mOpenNotyGuidanceFrom.mApplication = mApplication
            mOpenNotyGuidanceFrom.RiseHandler_DevicesInfoChanged(dev)
        End If
        mOpenNotyGuidanceFrom.Activate()
        ' ShowDialog blocks the caller until the form is hidden or closed.
        mOpenNotyGuidanceFrom.ShowDialog()
    End Sub


    Private Sub InitMouseMove(ByVal conParan As Control)
    End Sub

    Private Sub frmAbout_MouseDown(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub frmAbout_MouseMove(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub frmAbout_MouseUp(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub btnMini_Click(sender As Object, e As EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Hide ends the modal ShowDialog without disposing the form, so the next ShowOpenNotyGuidance
    ''' call reuses it.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The stored flag is the inverse of the checkbox: checked stores False, and unchecked stores
    ''' True.
    ''' </summary>
    Private Sub cbShowOpenNotifyGuiDance_CheckedChanged(sender As Object, e As EventArgs)
        If cbShowOpenNotifyGuiDance.Checked = True Then
            tbRegeditHelper.DontShowOpenNotifyGuiDance = False
        Else
            tbRegeditHelper.DontShowOpenNotifyGuiDance = True
        End If
    End Sub
End Class
