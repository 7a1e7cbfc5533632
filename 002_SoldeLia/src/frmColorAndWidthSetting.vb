''' <summary>
''' Serves as a picker for annotation color, stroke width and font size. The radio buttons and the
''' font-size button only record a choice. The read-only properties turn the checked button or a tag
''' into a value when the caller asks for it. Changing a color or width button, or picking a custom
''' color, raises SettingChanged with the control that changed, and the subscriber then reads the
''' properties again. The custom color is kept in the button's Tag. The color dialog is Shared, so
''' every instance of this form opens it on the last color picked.
''' </summary>
Public Class frmColorAndWidthSetting
    Private Shared customColorDialog As New ColorDialog
    Public Event SettingChanged As EventHandler

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。

        SetManagedControls(rdbCustomize)
        SetManagedControls(rdbBlack)
        SetManagedControls(rdbBlue)
        SetManagedControls(rdbGray)
        SetManagedControls(rdb4)
        SetManagedControls(rdb6)
        SetManagedControls(rdb10)
        SetManagedControls(rdbGreen)
        SetManagedControls(rdbRed)
        SetManagedControls(rdbYellow)
        SetManagedControls(btnFontSize)
    End Sub

    ''' <summary>
    ''' Checks the preset buttons in a fixed order, so the first checked one wins. Customize counts
    ''' only once its Tag holds a Color. Otherwise, including when nothing is checked, it returns
    ''' the last fixed color.
    ''' </summary>
    Public ReadOnly Property AnnotationColor() As Color
        Get
            If rdbRed.Checked Then
                Return Color.FromArgb(&HFFC00000)
            ElseIf rdbYellow.Checked Then
                Return Color.FromArgb(&HFFFFC000)
            ElseIf rdbGreen.Checked Then
                Return Color.FromArgb(&HFF5EC800)
            ElseIf rdbBlue.Checked Then
                Return Color.FromArgb(&HFF00B4C8)
            ElseIf rdbGray.Checked Then
                Return Color.FromArgb(&HFF9A9A9A)
            ElseIf rdbBlack.Checked Then
                Return Color.FromArgb(&HFF000000)
            ElseIf rdbCustomize.Checked AndAlso TypeOf rdbCustomize.Tag Is Color Then
                Return CType(rdbCustomize.Tag, Color)
            Else
                Return Color.FromArgb(&HFFFF0000)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Only rdb4 and rdb10 map to their own values; rdb6, or no checked button, gives 6.
    ''' </summary>
    Public ReadOnly Property AnnotationWidth() As Integer
        Get
            If rdb4.Checked Then
                Return 4
            ElseIf rdb10.Checked Then
                Return 10
            Else
                Return 6
            End If
        End Get
    End Property

    ''' <summary>
    ''' Val turns the button's Tag into a step, so a Tag of "2" gives 9 + 2*2 = 13 and "0" gives 9.
    ''' </summary>
    Public ReadOnly Property AnnotationFontSize() As Integer
        Get
            Return 9 + (Val(btnFontSize.Tag) * 2)
        End Get
    End Property

    Private WidthTypeVal As SettingType
    ''' <summary>
    ''' Setting this also shows the separator picture; nothing in this form hides it again.
    ''' </summary>
    Public WriteOnly Property WidthType() As SettingType
        Set(ByVal value As SettingType)
            WidthTypeVal = value
            picSeperator.Visible = True
        End Set
    End Property

    Private Sub rdb_MouseDown(sender As Object, e As MouseEventArgs) Handles rdbRed.MouseDown, rdbYellow.MouseDown, rdbGray.MouseDown, rdbGreen.MouseDown, rdbBlue.MouseDown, rdbBlack.MouseDown, rdbCustomize.MouseDown, rdb6.MouseDown, rdb4.MouseDown, rdb10.MouseDown
        ' Sender is late-bound, so this checks the button as soon as the mouse goes down, which in
        ' turn fires CheckedChanged.
        sender.Checked = True
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires for a radio button that loses its check, so one switch can raise
    ''' SettingChanged more than once.
    ''' </summary>
    Private Sub rdb_CheckedChanged(sender As Object, e As EventArgs) Handles rdbRed.CheckedChanged, rdbYellow.CheckedChanged, rdbGray.CheckedChanged, rdbGreen.CheckedChanged, rdbBlue.CheckedChanged, rdbBlack.CheckedChanged, rdbCustomize.CheckedChanged, rdb6.CheckedChanged, rdb4.CheckedChanged, rdb10.CheckedChanged
        RaiseEvent SettingChanged(sender, e)
    End Sub
    Private Sub CloseForm_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub PickCustomColor(sender As Object, e As EventArgs)
        If customColorDialog.ShowDialog() = DialogResult.OK Then
            rdbCustomize.Image = SetColorPicFrame(rdbCustomize.Image, SkinImg(Skin.MEM_IMG_FontArea), customColorDialog.Color)
            ' Tag is set before Checked so that a SettingChanged raised by the check already sees
            ' the new color through AnnotationColor.
            rdbCustomize.Tag = customColorDialog.Color
            rdbCustomize.Checked = True
            ' Raised explicitly because Checked = True fires no CheckedChanged when Customize was
            ' already checked.
            RaiseSettingChangedAt("1")
        End If
    End Sub

    Private Sub RaiseSettingChangedAt(ByVal falg As String)
        If falg = "NULL" Then
            Return
        End If
        ' Val("1") gives column 1, so the sender is whatever control sits at column 1, row 1 of
        ' tlpMain.
        RaiseEvent SettingChanged(CType(Me.tlpMain.GetControlFromPosition(Val(falg), 1), Object), New EventArgs)
    End Sub

    Public Enum SettingType
        WIDTH
        Fontsize
    End Enum

    Private Sub btnFontSize_Click(sender As Object, e As EventArgs) Handles btnFontSize.Click
        cmsFontSize.SetDPIScale(1)
        ' \ binds tighter than -, so x is half the menu width minus 50 \ globalScaleFactor: a
        ' width of 120 at factor 1 gives 60 - 50 = 10. y = sender.Height puts the menu just below
        ' the button.
        cmsFontSize.Show(sender, CInt(cmsFontSize.Width / 2) - 50 \ globalScaleFactor, sender.Height)
    End Sub


End Class
