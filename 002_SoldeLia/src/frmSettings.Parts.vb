Partial Public Class frmSettings

    Private mApplication As IApplication

    ''' <summary>
    ''' The section buttons of which only one is checked at a time.
    ''' </summary>
    Private ReadOnly ConstraintControls As New List(Of Control)

    ' The title, the control-centre caption and the panel holding the sections.
    Friend WithEvents lblTitle As New quameVik.Components.tbLabel()
    Friend WithEvents btnCtrl As New quameVik.Components.tbButton()
    Friend WithEvents pnlNest As New quameVik.Components.tbPanel()

    ''' <summary>
    ''' Writes the control's text in the given family, size and style; without a family the
    ''' control keeps its own.
    ''' </summary>
    Private Sub setMFont(ctl As Control, sngSize As Single, style As FontStyle, family As FontFamily)
        If ctl Is Nothing Then Return
        ctl.Font = New Font(If(family, ctl.Font.FontFamily), sngSize, style)
    End Sub

    ''' <summary>
    ''' A tool tip beside the control, shown at once.
    ''' </summary>
    Private Function createExToolTip(strText As String, owner As Control, location As Point, intArrowLeft As Integer) As ExToolTip
        Dim tip As New ExToolTip(strText, owner, location, intArrowLeft)
        tip.Show()
        Return tip
    End Function

    ''' <summary>
    ''' Shows the texts of the window and of its controls in the display language.
    ''' </summary>
    Private Sub InitLang(frm As frmSettings)
        frm.ApplyLanguage()
    End Sub

    Private Sub OnLanguageChanged(sender As Object, e As EventArgs)
        Me.SetInterface()
        Me.InitLable()
    End Sub

    ''' <summary>
    ''' The place that centres this window over the parent window.
    ''' </summary>
    Private Function GetPosition(parent As Form) As Point
        Return New Point(parent.Left + (parent.Width - Me.Width) \ 2, parent.Top + (parent.Height - Me.Height) \ 2)
    End Function

End Class
