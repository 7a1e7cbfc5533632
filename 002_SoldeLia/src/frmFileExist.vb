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
    ''' When overwriting is not allowed, the replace button is hidden and every remaining button
    ''' moves up into the slot of the button below it.
    ''' </summary>
    Public Sub New(app As quameVik.Components.IApplication, ByVal blnCanShowOverwirte As Boolean)
        mApplication = app
        InitializeComponent()
        If Not blnCanShowOverwirte Then
            btnCopyAndReplace.Visible = False
            ' Keep this order: each line reads the next button's Top before that button is moved.
            btnCopyNew.Top = btnNoCopy.Top
            btnNoCopy.Top = btnSkip.Top
            btnSkip.Top = btnCancel.Top
            btnCancel.Top = cbxUnPrompt.Top - 12
            ' With the designer sizes, Cancel lands at 201 - 12 = 189, its Bottom is 216, and 216
            ' + 16 + 14 gives a panel height of 246.
            pnlMain.Height = btnCancel.Bottom + 16 + cbxUnPrompt.Height
        End If
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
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
    ''' These handlers only record the choice in Operate: replace is OK, keep both is Retry, do not
    ''' copy is Ignore, skip is No, cancel is Cancel.
    ''' </summary>
    Private Sub btnCopyAndReplace_Click(sender As Object, e As EventArgs) Handles btnCopyAndReplace.Click
        Operate = DialogResult.OK
    End Sub

    Private Sub btnCopyNew_Click(sender As Object, e As EventArgs) Handles btnCopyNew.Click
        Operate = DialogResult.Retry
    End Sub

    Private Sub btnNoSelect_Click(sender As Object, e As EventArgs) Handles btnNoCopy.Click
        Operate = DialogResult.Ignore
    End Sub

    Private Sub btnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click
        Operate = DialogResult.No
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Operate = DialogResult.Cancel
    End Sub
End Class
