' Lets the user enter a nickname and passes the Save and Skip choices up to the owner as events.
' After SetInterface wires the controls, each text change enables Save only for real input and
' clears any failure alert. Focus and hover change the box's gray background, but only while it is
' empty or shows the "Enter nickname" placeholder. The owner reports a rejected nickname through
' ShowNicknameInvalid or ShowAlertFailure.
Imports quameVik.Components

Public Class frmAlterNickname
    Inherits tbBaseGuiForm

    Public Event Skip As EventHandler
    Public Event Save As EventHandler

    ''' <summary>
    ''' Handlers are attached here, after the base setup, so none of the events below fires until
    ''' SetInterface has run.
    ''' </summary>
    Protected Overloads Overrides Sub SetInterface()
        MyBase.SetInterface()
        AddHandler btnSave.Click, AddressOf btnSave_Click
        AddHandler btnSkip.LinkClicked, AddressOf btnSkip_LinkClicked

        ' Enter and Leave are routed to the GotFocus and LostFocus methods, which set the focus
        ' colors.
        AddHandler txtAlterNickname.Enter, AddressOf txtAlterNickname_GotFocus
        AddHandler txtAlterNickname.Leave, AddressOf txtAlterNickname_LostFocus

        AddHandler txtAlterNickname.MouseEnter, AddressOf txtAlterNickname_MouseEnter
        AddHandler txtAlterNickname.MouseLeave, AddressOf txtAlterNickname_MouseLeave

        AddHandler txtAlterNickname.TextChanged, AddressOf txtAlterNickname_TextChanged
    End Sub

    Private Sub btnSkip_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        RaiseEvent Skip(sender, e)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Save(sender, e)
    End Sub

    Private Sub txtAlterNickname_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Whitespace such as "   " trims to length 0 and disables Save. The placeholder check
        ' compares untrimmed text, so only the exact "Enter nickname" is rejected, while " Enter
        ' nickname" enables Save.
        If (Me.txtAlterNickname.Text.Trim().Length <> 0 AndAlso Me.txtAlterNickname.Text <> "Enter nickname") Then
            Me.lblNickname.Visible = True
            Me.btnSave.Enabled = True
        Else
            Me.lblNickname.Visible = False
            Me.btnSave.Enabled = False
        End If

        ' Any edit removes the failure alert, so an alert from ShowNicknameInvalid stays until the
        ' user types.
        Me.HideAlertFailure()
    End Sub

    Private Sub txtAlterNickname_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ' While the box has focus, hovering leaves the focus color in place.
        If (Me.txtAlterNickname.Focused) Then Return

        If (Me.txtAlterNickname.Text.Length = 0 OrElse Me.txtAlterNickname.Text = "Enter nickname") Then
            Me.txtAlterNickname.BackColor = ColorTranslator.FromHtml("#DFDFDF")
        End If
    End Sub

    Private Sub txtAlterNickname_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        If (Me.txtAlterNickname.Focused) Then Return

        If (Me.txtAlterNickname.Text.Length = 0 OrElse Me.txtAlterNickname.Text = "Enter nickname") Then
            Me.txtAlterNickname.BackColor = ColorTranslator.FromHtml("#B3B3B3")
        End If
    End Sub

    Public Sub ShowAlertFailure()
        Me.picAlterNickname.Image = Global.SoldeLia.My.Resources.MainMenu_alert
        Me.lblAlterFailure.Visible = True
    End Sub

    Private Sub HideAlertFailure()
        Me.picAlterNickname.Image = Global.SoldeLia.My.Resources.MainMenu_Login
        Me.lblAlterFailure.Visible = False
    End Sub

    Public Sub ShowNicknameInvalid(ByVal strNickWord As String)
        Me.lblAlterFailure.text = global.SoldeLia.my.resources.lgstring.nicknameinvalid
        ' Every "@WORD@" in the localized message is replaced by the rejected word before the
        ' alert is shown.
        Me.lblAlterFailure.text = Me.lblAlterFailure.text.replace("@WORD@",strNickWord)

        ShowAlertFailure()
    End Sub

    Public Sub txtAlterNickname_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If (Me.txtAlterNickname.Text.Length = 0 OrElse Me.txtAlterNickname.Text = "Enter nickname") Then
            ' Focus uses the same light gray as mouse-leave, and loss of focus uses the darker
            ' hover gray. Once real text is present, none of these handlers changes the color.
            Me.txtAlterNickname.BackColor = ColorTranslator.FromHtml("#DFDFDF")
        End If
    End Sub

    Public Sub txtAlterNickname_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (Me.txtAlterNickname.Text.Length = 0 OrElse Me.txtAlterNickname.Text = "Enter nickname") Then
            Me.txtAlterNickname.BackColor = ColorTranslator.FromHtml("#B3B3B3")
        End If
    End Sub
End Class
