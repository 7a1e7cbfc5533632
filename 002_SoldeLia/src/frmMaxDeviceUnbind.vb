Imports quameVik.Android

Public Class frmMaxDeviceUnbind
    Inherits frmPngBase

    Private Shared mFrmUnbind As frmMaxDeviceUnbind = Nothing

    Friend WithEvents DataGridViewMultpleSelection1 As tbDataGridViewMultpleSelection

    Private done As Boolean
    Private errInfo As String

    Public Sub New(ByVal mApplication As quameVik.Components.IApplication)
        MyBase.New()
        Me.FormMode = SoldeLiaType.Screening
        InitializeComponent()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.lblStepContent3.Visible = False
    End Sub

    Private Sub InitializeText()
        Me.lblTitle.Text = TranslateResource.DeviceBind_BindWithOtherLogin
        Me.lblContent.Text = TranslateResource.DeviceBind_BindWithOtherLogin2
        Me.lblStepContent3.Text = TranslateResource.DeviceBind_BindWithOtherLogin3
        Me.btnGoPremium.Text = TranslateResource.DeviceBind_BindWithOtherLogin4
        Me.btnUnbind.Text = TranslateResource.DeviceBind_Unbind
    End Sub
    Private Sub LoadData()
    End Sub

    ''' <summary>
    ''' The text is set before GetDevice starts the background load.
    ''' </summary>
    Protected Overrides Sub BeforeFormShow()
        Me.lblStepContent3.Visible = False
        InitializeText()
        LoadData()
        GetDevice()
    End Sub
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
    End Sub

    ''' <summary>
    ''' Unbind is enabled only while a value is selected. The designer starts it disabled.
    ''' </summary>
    Private Sub DgvOK()
        If Me.DataGridViewMultpleSelection1.SelectedRows.Count > 0 Then
            btnUnbind.Enabled = True
        Else
            btnUnbind.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Resets done and errInfo before queuing, so both workers start from a cleared state. The two
    ''' work items run on pool threads in no guaranteed order, so any control access from them must
    ''' be marshalled to the UI thread.
    ''' </summary>
    Private Sub GetDevice()
        done = False
        errInfo = ""
        Threading.ThreadPool.QueueUserWorkItem(AddressOf GettingDeviceList)
        Threading.ThreadPool.QueueUserWorkItem(AddressOf DeviceListLoadingUICtr)
    End Sub


    ''' <summary>
    ''' 显示未开启通知的指导页面
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub ShowOpenNotyGuidance(ByVal mApplication As quameVik.Components.IApplication, ByVal dev As AirDevice)
    End Sub

    Private Sub OnDgvSelectedChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        DgvOK()
    End Sub
    ''' <summary>
    ''' Each handler recomputes the Unbind state, and picWarning is kept the opposite of
    ''' lblErrInfo's visibility.
    ''' </summary>
    Private Sub OnDgvValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        DgvOK()
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub
    Private Sub OnDgvPnlMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        DgvOK()
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub
    Private Sub OnDgvPnlMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        DgvOK()
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub
    Private Sub OnDgvMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        DgvOK()
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub
    Private Sub OnDgvMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        DgvOK()
        picWarning.Visible = Not lblErrInfo.Visible
    End Sub

    Private Sub GettingDeviceList(ByVal state As Object)
    End Sub

    Private Sub DeviceListLoadingUICtr(ByVal state As Object)
    End Sub


End Class
