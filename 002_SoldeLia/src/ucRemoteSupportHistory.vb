' Shows one remote-support history entry as a row with its code and an editable remark. Clicking
' the code or the remark first commits any open edit and then raises Selected. The edit button
' opens txtRemarkEx under the remark with the decoded text. FinishEditing copies that text to the
' display, stores it HTML-encoded in History and saves it through AirSetting.AddPCCastShareCode.
' CancelEditing, Escape or moving the parent form close the box without saving. mREState and the
' parent's Move handler track whether an edit is open.
Imports quameVik.Android
Imports System.Web
Public Class ucRemoteSupportHistory
    Public Event Selected As EventHandler

    ''' <summary>
    ''' Points to the control itself; it is set first in the constructor.
    ''' </summary>
    Public mRSH As ucRemoteSupportHistory
    Public Enum RemarkEditState
        Normal
        Editing
    End Enum
    Public mREState As RemarkEditState

    Private _History As AirRemoteSupportHistory

    Public ReadOnly Property History As AirRemoteSupportHistory
        Get
            Return _History
        End Get
    End Property

    Public Sub New(ByVal history As AirRemoteSupportHistory)
        mRSH = Me
        mREState = RemarkEditState.Normal

        ' 此调用是设计器所必需的。
        InitializeComponent()

        Me.lblCode.ImageList = Images
        Me.lblCode.ImageAlign = ContentAlignment.MiddleLeft
        Me.lblCode.ImageAlign = ContentAlignment.MiddleLeft
        Me.lblCode.ImageKey = "Remote"
        Me.lblCode.ImageMargin = 2
        Me.lblCode.TextAlign = ContentAlignment.MiddleLeft
        txtRemark.Location = New Point(txtRemark.Location.X, txtRemark.Location.Y + 3)

        _History = history

        ' The code is shown with a space after its third character, so "123456789" becomes "123
        ' 456789"; a code shorter than three characters makes Substring throw.
        Me.lblCode.Text = history.Code.Substring(0, 3) & " " & history.Code.Substring(3)
        ' The stored remark is HTML-encoded; it is decoded for display, as Edit decodes it for the
        ' edit box.
        Me.txtRemark.Value = Web.HttpUtility.HtmlDecode(history.Remark)
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        txtRemark.GradientColor = False
        pnlMain.ColorTop = Color.White
        txtRemark.Font = Me.Font
    End Sub


    ''' <summary>
    ''' Encodes the remark before it is stored, so "a&lt;b" is saved as "a&amp;lt;b" and comes back
    ''' through HtmlDecode on load or edit.
    ''' </summary>
    Private Function _EncodeTextForPattern(ByVal strText As String) As String
        Return Web.HttpUtility.HtmlEncode(strText)
    End Function

    Private Sub lblCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCode.Click
        Call FinishEditing()
        RaiseEvent Selected(Me, e)
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As System.EventArgs) Handles btnEdit.Click
        Me.btnEdit.Checked = True
        Me.mREState = RemarkEditState.Editing

        ' Places the edit box so it overlaps the bottom 5 pixels of the remark box.
        Me.txtRemarkEx.Location = New Point(txtRemark.Location.X, txtRemark.Location.Y + txtRemark.Height - 5)

        Me.txtRemarkEx.Text = Web.HttpUtility.HtmlDecode(History.Remark)
        Me.ShowEditBox(True)

        Me.ParentForm.ActiveControl = Me.txtRemarkEx
        Me.txtRemarkEx.Focus()
        ' Puts the caret after the last character instead of leaving the text selected.
        Me.txtRemarkEx.SelectionStart = Me.txtRemarkEx.Text.Length


        ' Removing first keeps exactly one Move subscription when Edit is clicked again while
        ' already editing.
        RemoveHandler Me.ParentForm.Move, AddressOf Me.ParentForm_Move
        AddHandler Me.ParentForm.Move, AddressOf Me.ParentForm_Move
    End Sub

    Private Sub txtRemark_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtRemark.MouseDown
        Call FinishEditing()
        RaiseEvent Selected(Me, e)
    End Sub

    Private Sub ucRemoteSupportHistory_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    End Sub

    Public Sub FinishEditing()
        ' Only an open edit is committed; otherwise the call just unchecks Edit and detaches the
        ' Move handler, so the click handlers can call it at any time.
        If Me.txtRemarkEx.Visible Then
            ' The display gets the plain text, while History keeps the encoded form.
            Me.txtRemark.Value = Me.txtRemarkEx.Text
            Me.ShowEditBox(False)
            Me.mREState = RemarkEditState.Normal
            History.Remark = _EncodeTextForPattern(Me.txtRemarkEx.Text)
            AirSetting.AddPCCastShareCode(History)
        End If

        Me.btnEdit.Checked = False
        RemoveHandler Me.ParentForm.Move, AddressOf Me.ParentForm_Move
    End Sub

    Public Sub CancelEditing()
        Me.ShowEditBox(False)
        Me.mREState = RemarkEditState.Normal

        RemoveHandler Me.ParentForm.Move, AddressOf Me.ParentForm_Move
    End Sub

    Private Sub ParentForm_Move(sender As Object, e As System.EventArgs)
        Call CancelEditing()
    End Sub

    Private Sub txtRemarkEx_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRemarkEx.KeyDown
        ' Escape discards the edit. Plain Enter commits only non-empty text, so Enter on an empty
        ' box leaves it open. Enter with any modifier is not handled here, and Ctrl+A selects all.
        If e.KeyCode = Keys.Escape Then
            Call CancelEditing()
        ElseIf e.Modifiers = Keys.None AndAlso (e.KeyCode = Keys.Enter) Then
            If Me.txtRemarkEx.Text.Length > 0 Then
                Call FinishEditing()
            End If
        ElseIf e.Modifiers = Keys.Control AndAlso (e.KeyCode = Keys.A) Then
            Me.txtRemarkEx.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' The edit box with its Cancel and Save, shown only while the remark is edited.
    ''' </summary>
    Private Sub ShowEditBox(blnShow As Boolean)
        Me.txtRemarkEx.Visible = blnShow
        Me.btnCancel.Visible = blnShow
        Me.btnSave.Visible = blnShow
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Call CancelEditing()
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        ' Save ignores an empty box, so neither Save nor Enter can store an empty remark.
        If Me.txtRemarkEx.Text.Length > 0 Then
            Call FinishEditing()
        End If
    End Sub
End Class
