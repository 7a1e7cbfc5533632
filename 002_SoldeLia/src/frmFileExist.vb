Imports quameVik.Android
Imports quameVik.CoreFoundation
Imports quameVik.Components

Public Class frmFileExist
    Inherits tbBaseGuiForm
    Private mOperate As DialogResult
    Private mblnUnPrompt As Boolean = True
    Private mApplication As quameVik.Components.IApplication
    Private mblnHandled As Boolean = False
    ''' <summary>
    ''' When overwriting is not allowed, the replace button is hidden and the rows below it move up
    ''' by one row, so that the window loses the replace row.
    ''' </summary>
    Public Sub New(app As quameVik.Components.IApplication, ByVal blnCanShowOverwirte As Boolean)
        mApplication = app
        InitializeComponent()
        If Not blnCanShowOverwirte Then
            btnCopyAndReplace.Visible = False
            Dim intRow As Integer = btnCopyNew.Top - btnCopyAndReplace.Top
            For Each ctl As Control In New Control() {btnCopyNew, btnNoCopy, btnSkip, btnCancel, cbxUnPrompt}
                ctl.Top -= intRow
            Next
            pnlMain.Height -= intRow
            Me.ClientSize = New Size(Me.ClientSize.Width, Me.ClientSize.Height - intRow)
        End If
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Label1.Text = LanguageHelper.GetText(CStr(Label1.Tag))
        btnCopyAndReplace.Text = LanguageHelper.GetText("CopyAlert_CoverBtn")
        btnNoCopy.Text = LanguageHelper.GetText("CopyAlert_UnpostBtn")
        btnCopyNew.Text = LanguageHelper.GetText("CopyAlert_KeepBoth")
        btnSkip.Text = LanguageHelper.GetText("CopyAlert_SkipBtn")
        btnCancel.Text = LanguageHelper.GetText("CopyAlert_CancelBtn")
    End Sub
    ''' <summary>
    ''' The path is held only in lblPath's text.
    ''' </summary>
    Public Property Path As String
        Set(value As String)
            lblPath.Text = value
        End Set
        Get
            Return lblPath.Text
        End Get
    End Property
    Public Property Operate As DialogResult
        Set(value As DialogResult)
            mOperate = value
        End Set
        Get
            Return mOperate
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the check box directly, which the designer starts checked.
    ''' </summary>
    Public Property UnPrompt As Boolean
        Set(value As Boolean)
            cbxUnPrompt.Checked = value
        End Set
        Get
            Return cbxUnPrompt.Checked
        End Get
    End Property

    ''' <summary>
    ''' These handlers record the choice in Operate and end the dialog with it: replace is OK, keep
    ''' both is Retry, do not copy is Ignore, skip is No, cancel is Cancel.
    ''' </summary>
    Private Sub btnCopyAndReplace_Click(sender As Object, e As EventArgs) Handles btnCopyAndReplace.Click
        Choose(DialogResult.OK)
    End Sub

    Private Sub btnCopyNew_Click(sender As Object, e As EventArgs) Handles btnCopyNew.Click
        Choose(DialogResult.Retry)
    End Sub

    Private Sub btnNoSelect_Click(sender As Object, e As EventArgs) Handles btnNoCopy.Click
        Choose(DialogResult.Ignore)
    End Sub

    Private Sub btnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click
        Choose(DialogResult.No)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Choose(DialogResult.Cancel)
    End Sub

    Private Sub Choose(result As DialogResult)
        Operate = result
        If Me.Modal Then Me.DialogResult = result
    End Sub
End Class
