' Text box with an optional placeholder label and optional show/hide password pictures. ShowPrompt
' creates the label over the whole box from tbPromptText, tbPromptFont, tbPromptFontColor and
' PromoteImage, and hooks TextChanged to hide it. Prompt re-applies those settings and shows the
' label again, and WndProc calls Prompt on each resize while the text is empty. btnEye adds two
' overlapping eye pictures at (1,1), only one visible at a time; clicking one swaps it for the
' other and sets tbPasswordChar. Clicking the label raises GetText.
Imports quameVik.Components
Imports quameVik.Android
Imports quameVik.Core
Imports quameVik.Core.io

Public Class tbTextBoxEx
    Inherits quameVik.Components.tbTextBox

    Private tbPromptText_ As String
    Private tbPromptFont_ As Font
    Private tbPromptFontColor_ As Color
    Private PromptLabel_ As System.Windows.Forms.Label
    Private btnShowPassword As System.Windows.Forms.PictureBox
    Private btnHidePassword As System.Windows.Forms.PictureBox
    Private tbIsPassword_ As Boolean
    Private _ShowEye As Boolean
    Private isMouseOver As Boolean
    Private _PasswordChar As Char
    ''' <summary>
    ''' Raised when the placeholder label is clicked, and by New_MouseClick.
    ''' </summary>
    Public Event GetText As EventHandler
    Private _PaddingPrompt As Padding
    Private IsPromptCenter_ As Boolean
    Private IsPromptTop_ As Boolean
    Private mPromptShown As Boolean
    Private PromoteLeft_ As Integer
    Private PromoteTopOffest_ As Integer
    Private PromptImage_ As Image

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Read by ShowPrompt and Prompt only; setting it does not update a label that is already
    ''' shown.
    ''' </summary>
    Public Property tbPromptText() As String
        Get
            Return tbPromptText_
        End Get
        Set(ByVal value As String)
            tbPromptText_ = value
        End Set
    End Property

    Public Property tbPromptFont() As Font
        Get
            Return tbPromptFont_
        End Get
        Set(ByVal value As System.Drawing.Font)
            tbPromptFont_ = value
        End Set
    End Property
    Public Property tbPromptFontColor() As Color
        Get
            Return tbPromptFontColor_
        End Get
        Set(ByVal value As Color)
            tbPromptFontColor_ = value
        End Set
    End Property


    Public Property tbIsPassword() As Boolean
        Get
            Return tbIsPassword_
        End Get
        Set(ByVal value As Boolean)
            tbIsPassword_ = value
        End Set
    End Property

    Public Property tbCanShowEye() As Boolean
        Get
            Return _ShowEye
        End Get
        Set(ByVal value As Boolean)
            _ShowEye = value
        End Set
    End Property

    Public Property tbPasswordChar() As Char
        Get
            Return _PasswordChar
        End Get
        Set(ByVal value As Char)
            _PasswordChar = value
        End Set
    End Property
    Private Sub New_MouseClick(ByVal a As Object, ByVal c As EventArgs)
        RaiseEvent GetText(Me, New EventArgs)
    End Sub

    Private Sub PromptLabel__Click(sender As Object, e As EventArgs)
        RaiseEvent GetText(Me, New EventArgs)
    End Sub


#Region "按钮"
    '显示按钮
    Private Sub btnShowEye_Show()
        ' Swaps the visible picture. The two handlers differ only in which picture ends up shown
        ' and in the value written to tbPasswordChar, which is '*' on hiding.
        btnHidePassword.Visible = True
        btnShowPassword.Visible = False
        Me.tbPasswordChar = ""
        isMouseOver = False
    End Sub


    '隐藏按钮
    Private Sub btnShowEye_Hide()
        btnShowPassword.Visible = True
        btnHidePassword.Visible = False
        Me.tbPasswordChar = "*"c
        isMouseOver = False
    End Sub


    Private Sub btnEye()
        ' Both pictures share location (1,1) and size 20 by 20, so they overlap exactly; their
        ' Visible flags decide which one the user sees and clicks.
        btnShowPassword = New System.Windows.Forms.PictureBox
        btnHidePassword = New System.Windows.Forms.PictureBox

        btnShowPassword.Cursor = System.Windows.Forms.Cursors.Hand
        btnShowPassword.Image = Global.SoldeLia.My.Resources.Resources.密码_关闭眼
        btnShowPassword.Location = New System.Drawing.Point(1, 1)
        btnShowPassword.Name = "btnShowPassword"
        btnShowPassword.Size = New System.Drawing.Size(20, 20)
        btnShowPassword.TabIndex = 0
        btnShowPassword.TabStop = False
        btnShowPassword.Visible = True
        ' The show picture starts visible, and clicking it runs btnShowEye_Show, which puts the
        ' hide picture in its place.
        AddHandler btnShowPassword.Click, AddressOf btnShowEye_Show
        '隐藏密码按钮
        btnHidePassword.Cursor = System.Windows.Forms.Cursors.Hand
        btnHidePassword.Image = Global.SoldeLia.My.Resources.Resources.密码_打开眼
        btnHidePassword.Location = New System.Drawing.Point(1, 1)
        btnHidePassword.Name = "btnHidePassword"
        btnHidePassword.Size = New System.Drawing.Size(20, 20)
        btnHidePassword.TabIndex = 0
        btnHidePassword.TabStop = False
        btnHidePassword.Visible = False
        AddHandler btnHidePassword.Click, AddressOf btnShowEye_Hide

        ' Calling btnEye again adds another pair and leaves the earlier pictures in Controls,
        ' because the fields are simply overwritten.
        Me.Controls.Add(btnShowPassword)
        Me.Controls.Add(btnHidePassword)
    End Sub

    '暴露显示和隐藏按钮接口
    Public Sub ShowPasswordBtn()
        ' btnEye must have run first, or the fields are Nothing. This call makes only the show
        ' picture visible and leaves the hide picture as it was.
        btnShowPassword.Visible = True
    End Sub

    Public Sub HidePasswordBtn()
        ' Hides both pictures, so neither toggle can be clicked until ShowPasswordBtn runs.
        btnShowPassword.Visible = False
        btnHidePassword.Visible = False
        Me.tbPasswordChar = ""
    End Sub


#End Region

    Private Sub HasGottFocus_HasGettFocus(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub LostFocus_tbTextBoxEx(ByVal a As Object, ByVal c As EventArgs)
    End Sub

    Private Sub MouseEnter_tbTextBoxEx(ByVal a As Object, ByVal c As EventArgs)
        isMouseOver = True
    End Sub

    Private Sub MouseLeave_tbTextBoxEx(ByVal a As Object, ByVal c As EventArgs)
        isMouseOver = False
    End Sub

#Region "默认提示"
    '默认占位提示:
    Public Sub Prompt()
        ' Returns quietly until ShowPrompt has created the label, which lets WndProc call this on
        ' every resize from the start.
        If PromptLabel_ Is Nothing Then
            Return
        End If
        ' Re-applies the current prompt text, font and colour, so changes made after ShowPrompt
        ' take effect here; the size and image are not refreshed.
        PromptLabel_.Visible = True
        PromptLabel_.Text = tbPromptText_
        PromptLabel_.Font = tbPromptFont
        PromptLabel_.ForeColor = tbPromptFontColor

    End Sub

    Public Property IsPromptCenter() As Boolean
        Get
            Return IsPromptCenter_
        End Get
        Set(ByVal value As Boolean)
            IsPromptCenter_ = value
        End Set
    End Property

    Public Property IsPromptTop() As Boolean
        Get
            Return IsPromptTop_
        End Get
        Set(ByVal value As Boolean)
            IsPromptTop_ = value
        End Set
    End Property


    Public Property PromoteLeft() As Integer
        Get
            Return PromoteLeft_
        End Get
        Set(ByVal value As Integer)
            PromoteLeft_ = value
        End Set
    End Property

    Public Property PromoteTopOffest() As Integer
        Get
            Return PromoteTopOffest_
        End Get
        Set(ByVal value As Integer)
            PromoteTopOffest_ = value
        End Set
    End Property

    Public Sub ShowPrompt()
        ' Without prompt text no label is created, and Prompt and the public HidePrompt then do
        ' nothing.
        If tbPromptText_ Is Nothing Then
            Return
        End If
        ' Each call adds a new label and another set of handlers; Prompt and HidePrompt then act
        ' only on the newest label.
        Me.PromptLabel_ = New System.Windows.Forms.Label
        Controls.Add(Me.PromptLabel_)
        PromptLabel_.Name = "PromptLabel_"
        Me.PromptLabel_.BackColor = System.Drawing.Color.Transparent
        PromptLabel_.Image = PromptImage_
        PromptLabel_.Enabled = True
        PromptLabel_.Visible = True

        Me.PromptLabel_.Text = tbPromptText_
        Me.PromptLabel_.Font = tbPromptFont
        Me.PromptLabel_.ForeColor = tbPromptFontColor
        PromptLabel_.Cursor = Cursors.IBeam

        ' The label takes the box's size at this moment and is not resized later; it covers the
        ' text area, so clicks land on it and are passed on as GetText.
        PromptLabel_.Height = Me.Height
        PromptLabel_.Width = Me.Width
        AddHandler PromptLabel_.Click, AddressOf PromptLabel__Click
        ' Any text change hides the label, even one that empties the box; it reappears when
        ' WndProc next sees a resize while the text is empty.
        AddHandler Me.TextChanged, AddressOf HidePrompt

        AddHandler Me.GotFocus, AddressOf HasGottFocus_HasGettFocus
        AddHandler Me.LostFocus, AddressOf LostFocus_tbTextBoxEx
        AddHandler Me.MouseEnter, AddressOf MouseEnter_tbTextBoxEx
        AddHandler Me.MouseLeave, AddressOf MouseLeave_tbTextBoxEx

    End Sub

    '隐藏提示
    Private Sub HidePrompt(ByVal a As Object, ByVal c As EventArgs)
        Me.PromptLabel_.Visible = False
    End Sub

    ''' <summary>
    ''' Does nothing until ShowPrompt has created the label.
    ''' </summary>
    Public Sub HidePrompt()
        If PromptLabel_ Is Nothing Then
            Return
        End If
        Me.PromptLabel_.Visible = False
    End Sub

    Public Property PromoteImage As Image
        Get
            Return PromptImage_
        End Get
        Set(value As Image)
            PromptImage_ = value
        End Set
    End Property

#End Region

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H5 is WM_SIZE. It is passed to the base class; the prompt is refreshed while the box is empty.
        MyBase.WndProc(m)
        If m.Msg = &H5 AndAlso String.IsNullOrEmpty(Me.Text) Then
            Prompt()
        End If
    End Sub


End Class
