' Lets the user pick one of three screenshot qualities with radio buttons, then close with OK or
' Cancel. The constructor stores the current value and the three candidates. SetInterface checks
' the button whose candidate equals the current value, and Quality maps the checked button back to
' its candidate. OK, by button or Enter, goes through ApplyQuality. Cancel, the close button and
' Escape all go through btnCancel_Click, which also hands control back to the main window.
Imports quameVik.Components
Imports quameVik.Android

Public Class frmAirMirrorSwitchQuality
    Inherits frmPngBase

    ''' <summary>
    ''' Current quality: set by the constructor, compared with the three candidates in SetInterface,
    ''' and overwritten with Quality when OK is taken.
    ''' </summary>
    Private _type As ScreenshotDefinition
    Private _LDValue As ScreenshotDefinition
    Private _SDValue As ScreenshotDefinition
    Private _HDValue As ScreenshotDefinition
    Private _strNickName As String
    Private _strMsg As String
    Public Property NickName() As String
        Get
            Return _strNickName
        End Get
        Set(ByVal value As String)
            _strNickName = value
        End Set
    End Property
    Public Sub New(type As ScreenshotDefinition, LDValue As ScreenshotDefinition, SDValue As ScreenshotDefinition, HDValue As ScreenshotDefinition)
        MyBase.New()
        _type = type
        _LDValue = LDValue
        _SDValue = SDValue
        _HDValue = HDValue
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化代码。

    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()


        Me.ForeColor = Color.WhiteSmoke

        Me.SetStartPosition(FormStartPosition.CenterScreen)


        Me.btnOK.Text = MultiLanguageManager.GetString("btnOK")

        Me.btnCancel.Text = MultiLanguageManager.GetString("btnCancel")

        Me.btnclose.Location = New Point(Me.Width - Me.btnclose.Width, 1)

        ' VB's / divides as Double, so the pair is centred with a 16-pixel gap between them. A
        ' 400-wide form with an 80-wide OK button puts OK at x 112 and Cancel at x 208. A height
        ' of 300 puts both at y 240, four fifths of the way down.
        Me.btnOK.Location = New Point(Me.Width / 2 - Me.btnOK.Width - 8, Me.Height / 5 * 4)
        Me.btnCancel.Location = New Point(Me.Width / 2 + 8, Me.Height / 5 * 4)


        Me.SetBackgroundImage(My.Resources.switchImageQuality)
    End Sub

#Region "事件"

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        ' Each button is checked only when its candidate equals the current value. If none
        ' matches, no button starts checked and Quality falls back to HD.
        rdoLD.Checked = (_type = _LDValue)
        rdoSD.Checked = (_type = _SDValue)
        rdoHD.Checked = (_type = _HDValue)
    End Sub
#End Region


#Region "事件处理"



    Private Sub rdo_Click(sender As Object, e As EventArgs) Handles rdoLD.Click, rdoSD.Click, rdoHD.Click
        ' Checks the clicked button directly, so Quality reads the one last clicked.
        CType(sender, RadioButton).Checked = True
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ApplyQuality()
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        btnCancel_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Returns to the management form only for a main-line form. SwitchManage runs whenever the main window is open; Close always runs.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If Me.IsMainLineForm Then
            MainForm.Instance.ShowForm(GetType(frmManagement))
        End If
        MainForm.Instance?.SwitchManage()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub frm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ApplyQuality()
        ElseIf e.KeyCode = Keys.Escape Then
            btnCancel_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The dialog is shown as a page inside the main window rather than as a window of its own.
    ''' </summary>
    Private ReadOnly Property IsMainLineForm As Boolean
        Get
            Return Not Me.TopLevel
        End Get
    End Property

    ''' <summary>
    ''' Closes with OK; the caller reads Quality and applies it to the mirror.
    ''' </summary>
    Private Sub ApplyQuality()
        _type = Me.Quality
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public ReadOnly Property Quality As ScreenshotDefinition
        Get
            ' Checked is tested for LD, then for SD; any other state, including none checked,
            ' yields HD.
            If rdoLD.Checked Then
                Return _LDValue
            ElseIf rdoSD.Checked Then
                Return _SDValue
            Else
                Return _HDValue
            End If
        End Get
    End Property
#End Region
End Class
