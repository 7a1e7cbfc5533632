' Walks the user through granting access to a device's external SD card. Two step labels switch
' which step picture is in front. OK sends the access request for the device given to the
' constructor. Cancel hides the buttons and clears the status before closing.
Imports quameVik.Components
Imports quameVik.Android

Public Class frmLollipopExtSDAuth
    Inherits frmPngBase

    Private _dev As AirDevice

    Public Sub New(ByVal dev As AirDevice)
        MyBase.New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化代码。
        _dev = dev
    End Sub

#Region "事件处理"
    Private Sub lblStep1_Click(sender As Object, e As EventArgs) Handles lblStep1.Click
        Me.picStep2.BringToFront()
        ' The other label's color is read before that label is repainted, so the two swap: this
        ' label takes the other's color and the other takes the link color.
        Me.lblStep1.ForeColor = Me.lblStep2.ForeColor

        Me.lblStep2.ForeColor = Me.lblStep1.LinkColor
    End Sub

    Private Sub lblStep2_Click(sender As Object, e As EventArgs) Handles lblStep2.Click
        Me.picStep1.BringToFront()
        Me.lblStep2.ForeColor = Me.lblStep1.ForeColor

        Me.lblStep1.ForeColor = Me.lblStep1.LinkColor
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        AirService.Instance.RequestExtSDAuth(_dev)

        btnCancel.Visible = True
        ' After the request only Cancel is brought up; OK's display is left as it was.
        Me.btnCancel.SetDisplay(tbButton.DisplayType.Normal)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.btnCancel.SetDisplay(tbButton.DisplayType.Hide)
        Me.btnOK.SetDisplay(tbButton.DisplayType.Hide)

        Me.lblErrInfo.Text = ""
        picLoading.Visible = False

        Me.btnclose_Click(sender, e)
    End Sub

    Private Sub ShowAuthSuccess()
        Me.btnCancel.Visible = True
        Me.btnOK.Visible = True

        ' OK is made visible and then hidden by display type, which leaves Cancel as the only
        ' shown button beside the success text.
        Me.btnOK.SetDisplay(tbButton.DisplayType.Hide)
        Me.btnCancel.SetDisplay(tbButton.DisplayType.Normal)

        Me.lblErrInfo.Visible = True
        Me.lblErrInfo.Visible = True
        Me.lblErrInfo.Text = MultiLanguageManager.GetString("AuthorizedSuccessfully")
    End Sub

    Private Sub UpdateStatus()
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub frmLollipopExtSDAuth_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub
#End Region



End Class
