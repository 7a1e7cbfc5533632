' Form built on frmPngBase that is created for an AirDevice, builds its controls through
' InitializeComponent, and closes itself from its close button.
Imports quameVik.Android

Partial Public Class frmLollipopExtSDAuth
    Inherits frmPngBase

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New(ByVal dev As AirDevice)
        ' The base constructor runs first so frmPngBase is set up before this form's controls are
        ' created.
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    Private Sub pnlMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlContainer.Resize
    End Sub

    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        ' Close raises FormClosing, which reaches the handler below first.
        Me.Close()
    End Sub

    Private Sub btnmini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Minimizing keeps the form and its state alive.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    End Sub

    Private Sub ShowConnecting()
    End Sub

    Private Sub ShowFailed()
    End Sub

    Private Sub OnDeviceSummaryChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub frmLollipopExtSDAuth_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
End Class
