' Lets the user pick an annotation color, a stroke width and a font size, and exposes the current
' choices as the read-only properties AnnotationColor, AnnotationWidth and AnnotationFontSize.
' Changing any choice raises SettingChanged, so listeners re-read those properties rather than
' receiving values. WidthType switches the form between showing the width row and showing the
' font-size button with its separator. The font-size menu is built in the constructor, and each
' menu item routes through FontSizeClick, which stores the size in the button's Tag.
Partial Public Class frmColorAndWidthSetting
    Inherits SoldeLia.frmPngBase
    Public Event SettingChanged As EventHandler

    Shared colorSelector As New ColorDialog

    Public Sub New()
        InitializeComponent()
        ' The font size menu offers the named sizes that FontSizeClick knows; the middle one is
        ' the button's first text.
        For Each key As String In New String() {"StringFontBig", "StringFontMiddle", "StringFontSmall"}
            Me.cmsFontSize.Items.Add(LanguageTextHelper.GetText(key), Nothing, AddressOf FontSizeClick)
        Next
        ' This sets the Tag to 24. The SettingChanged event it raises reaches no one, because no
        ' handler can be attached yet.
        FontSizeClick(Me.cmsFontSize.Items(1), EventArgs.Empty)
    End Sub

    Public ReadOnly Property AnnotationColor As Color
        Get
            If rdbRed.Checked Then
                Return ColorTranslator.FromHtml("#dd3d36")
            ElseIf rdbBlue.Checked Then
                Return ColorTranslator.FromHtml("#3a89c9")
            ElseIf rdbGreen.Checked Then
                Return ColorTranslator.FromHtml("#58b6b8")
            ElseIf rdbYellow.Checked Then
                Return ColorTranslator.FromHtml("#e9c01b")
            ElseIf rdbBlack.Checked Then
                Return ColorTranslator.FromHtml("#000000")
            ElseIf rdbGray.Checked Then
                Return ColorTranslator.FromHtml("#c0c3d5")
            ElseIf rdbCustomize.Checked Then
                Return rdbCustomize.BackColor
            End If
            ' When no color option is checked, the property returns the default, empty Color.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property AnnotationWidth As Integer
        Get
            If rdb4.Checked Then Return 4
            If rdb6.Checked Then Return 6
            If rdb10.Checked Then Return 10
            ' A width of 0 means that no width option is checked.
            Return 0
        End Get
    End Property

    Public ReadOnly Property AnnotationFontSize As Integer
        Get
            ' Tag holds either 30, 24 or 18 for a named size, or the item's text for an item added
            ' by AddSizeItem; for example, the text "12" converts to 12.
            Return Me.btnFontSize.Tag
        End Get
    End Property


    Public WriteOnly Property WidthType As SettingType
        Set(value As SettingType)
            Me.tlpWidth.Visible = value = SettingType.BrushSetting
            Me.btnFontSize.Visible = Not (value = SettingType.BrushSetting)
            Me.picSeperator.Visible = Not (value = SettingType.BrushSetting)
        End Set
    End Property

    Private Sub rdbCustomize_MouseClick(sender As Object, e As MouseEventArgs) Handles rdbCustomize.MouseClick
        If Not rdbCustomize.Checked Then Return

        ' The current swatch seeds the dialog. Cancelling leaves the color unchanged and raises no
        ' event.
        colorSelector.Color = rdbCustomize.BackColor
        If colorSelector.ShowDialog = Windows.Forms.DialogResult.OK Then
            rdbCustomize.BackColor = colorSelector.Color
            RaiseEvent SettingChanged(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Both the button being unchecked and the one being checked report a change. One switch can
    ''' therefore raise SettingChanged twice.
    ''' </summary>
    Private Sub rdbRed_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCustomize.CheckedChanged, rdbYellow.CheckedChanged, rdbRed.CheckedChanged, rdbGreen.CheckedChanged, rdbGray.CheckedChanged, rdbBlue.CheckedChanged, rdbBlack.CheckedChanged
        RaiseEvent SettingChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub rdbWidth_CheckedChanged(sender As Object, e As EventArgs) Handles rdb6.CheckedChanged, rdb4.CheckedChanged, rdb10.CheckedChanged
        RaiseEvent SettingChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub btnFontSize_Click(sender As Object, e As EventArgs) Handles btnFontSize.Click
        Me.cmsFontSize.Show(Me.btnFontSize, Me.btnFontSize.Width, Me.btnFontSize.Height)
    End Sub

    Private Sub AddSizeItem(strSize As String)
        Dim nSize As Integer

        ' Only text that parses as an integer is added, so that AnnotationFontSize can convert the
        ' Tag.
        If Integer.TryParse(strSize, nSize) Then
            Me.cmsFontSize.Items.Add(strSize, Nothing, AddressOf FontSizeClick)
        End If
    End Sub

    Private Sub FontSizeClick(sender As Object, e As EventArgs)
        Dim strFont As String = DirectCast(sender, ToolStripItem).Text
        Me.btnFontSize.Text = strFont
        Me.btnFontSize.Tag = strFont
        ' Names are compared without regard to case. Text that matches no name keeps its string
        ' Tag.
        If String.Compare(strFont, LanguageTextHelper.GetText("StringFontBig"), True) = 0 Then
            Me.btnFontSize.Tag = 30
        ElseIf String.Compare(strFont, LanguageTextHelper.GetText("StringFontMiddle"), True) = 0 Then
            Me.btnFontSize.Tag = 24
        ElseIf String.Compare(strFont, LanguageTextHelper.GetText("StringFontSmall"), True) = 0 Then
            Me.btnFontSize.Tag = 18
        End If

        RaiseEvent SettingChanged(Me, EventArgs.Empty)
    End Sub
End Class
