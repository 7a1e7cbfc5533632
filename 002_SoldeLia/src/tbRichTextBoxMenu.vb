' Rich text box with handlers that convert the selection to simplified or traditional Chinese
' through the shared ChineseConvertor, or the whole text when nothing is selected. The handlers
' record the replacement in an Undoer, and other handlers undo or redo through it. BeginUpdate and
' EndUpdate nest through a counter and send WM_SETREDRAW, so repainting stays off until the
' outermost EndUpdate. Private helpers match text against Chinese, English, Ukrainian and the
' current emotion, either by prefix or by index. The input-language SettingsChanged handler is
' removed when the control is disposed.
Imports System.Runtime.InteropServices
Imports quameVik.Android
Imports quameVik.Core
Imports quameVik.Utility

Imports System.Web
Imports quameVik.Components
Imports quameVik.Core.io
Imports quameVik.Core.Text


Public Class tbRichTextBoxMenu
    Inherits tbRichTextBox

    Private WithEvents mMainMenu As ContextMenuStrip
    Private mSelectPath As String
    Private mUndoer As Undoer
    ''' <summary>
    ''' Nesting depth of BeginUpdate calls; redraw is off while it is above zero.
    ''' </summary>
    Private mUpdating As Integer
    Private mRefreshCount As Integer
    Private mHasChanged As Boolean
    Private mSuppressSpellCheck As Boolean
    Private mStartOffset As String
    Private mSelectText As String
    Private startCorrectIndex As Boolean

    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    Public Sub BeginUpdate()
        ' Only the outermost call turns redraw off (WM_SETREDRAW with wParam 0); nested calls just
        ' count.
        If mUpdating = 0 Then
            SendMessage(Me.Handle, &HB, New IntPtr(0), IntPtr.Zero)
        End If
        Me.mUpdating = (mUpdating + 1)
    End Sub

    Public Sub EndUpdate()
        mUpdating = (mUpdating - 1)
        ' Clamped at zero, so an extra EndUpdate cannot leave the count negative: two Begins
        ' followed by three Ends still finish at 0 with redraw on.
        If mUpdating <= 0 Then
            Me.mUpdating = 0
            SendMessage(Me.Handle, &HB, New IntPtr(1), IntPtr.Zero)
        End If
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub mDevice_SettingsChanged(ByVal sender As Object, ByVal e As SettingsChangedEventArgs)
        '输入法切换事件
        RemoveHandler _InputLanguage.SettingsChanged, AddressOf mDevice_SettingsChanged
        AddHandler _InputLanguage.SettingsChanged, AddressOf mDevice_SettingsChanged

    End Sub

    Private Sub ToSimplifiedChineseMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.BeginUpdate()

        Dim mChineseConvertor = ChineseConvertor.Instance

        ' With no selection, the whole text is selected first, so the conversion covers all of it
        ' and SelectedText is non-empty unless the box is empty.
        If String.IsNullOrEmpty(Me.SelectedText) Then
            Me.SelectAll()
        End If

        ' The full text is kept only when even SelectAll left nothing selected, which happens when
        ' the box is empty.
        Dim oldText = Me.Text
        If Not String.IsNullOrEmpty(Me.SelectedText) Then
            oldText = Me.SelectedText
        End If

        Dim newText = mChineseConvertor.ToSimplified(oldText)

        mUndoer.BeginEdit()
        Me.AddUndoer(mSelectText, mUpdating, mRefreshCount)
        mUndoer.AppendReplacer(mStartOffset, newText, True)
        mUndoer.EndEdit()


        MyBase.EndUpdate()
    End Sub

    Private Sub OpenInExplorerMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '打开资源管理器
        DirectoryMethods.Explorer(mSelectPath)
    End Sub

    Private Sub ToTraditionalChineseMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same steps as the simplified conversion, with ToTraditional in place of ToSimplified.
        MyBase.BeginUpdate()


        Dim mChineseConvertor = ChineseConvertor.Instance
        If String.IsNullOrEmpty(Me.SelectedText) Then
            Me.SelectAll()
        End If
        Dim oldText = Me.Text
        If Not String.IsNullOrEmpty(Me.SelectedText) Then
            oldText = Me.SelectedText
        End If
        Dim newText = mChineseConvertor.ToTraditional(oldText)
        mUndoer.BeginEdit()
        Me.AddUndoer(mSelectText, mUpdating, mRefreshCount)
        mUndoer.AppendReplacer(mStartOffset, newText, True)
        mUndoer.EndEdit()

        MyBase.EndUpdate()
    End Sub

    Private Sub UndoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.BeginUpdate()
        mUndoer.EndEdit()
        mUndoer.Undo()
        MyBase.EndUpdate()
    End Sub

    Private Sub RedoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.BeginUpdate()
        mUndoer.EndEdit()
        mUndoer.Redo()
        MyBase.EndUpdate()
    End Sub

    Private Sub RichTextBoxEx_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Detaching from _InputLanguage keeps its event from holding a reference to the disposed
        ' control.
        RemoveHandler _InputLanguage.SettingsChanged, AddressOf mDevice_SettingsChanged
    End Sub

    Public Sub AfterAddEmotion()
        '增加
        RecheckAllSpell()
    End Sub

    Private Sub MainMenu_Closed()
        ' mSuppressSpellCheck skips the recheck; the Closing handler resets it to False.
        If mSuppressSpellCheck Then Return

        RecheckAllSpell()
    End Sub

    Public Sub RecheckAllSpell()
    End Sub

    Private Sub MainMenu_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mMainMenu.Closing
        mSuppressSpellCheck = False
        startCorrectIndex = False
    End Sub

#Region "获得文本的下一个行的行号"


    Private Sub RichTextBoxEx_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Appends str to Roman.Text, then advances the local wordLength past repeated copies of
    ''' Chinese.Text at that position, then appends at most one English or Ukrainian match, trying
    ''' English first.
    ''' </summary>
    Private Sub ParseWord(ByVal str As String, ByVal wordLength As Integer, ByVal e As Integer)
        Roman.Text += str
        While IsChineseMatch(str.Substring(wordLength, e))
            wordLength = wordLength + Chinese.Text.Length
        End While
        If IsEnglishMatch(str.Substring(wordLength, e)) Then
            Roman.Text += str.Substring(wordLength, e)
            wordLength = wordLength + English.Text.Length
        ElseIf IsUkrainianMatch(str.Substring(wordLength, e)) Then
            Roman.Text += str.Substring(wordLength, e)
            wordLength = wordLength + Ukrainian.Text.Length
        End If
    End Sub

    Private Sub RichTextBoxEx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Function GetNextLine(ByVal str As String, ByVal startot As Integer, ByRef lines As String, ByRef LinesCount As Integer, ByRef startIndex As Integer) As String
        Return Nothing
    End Function
    Private Function IsChineseMatch(ByVal text As String) As Boolean
        ' True when Chinese.Text is non-empty and text starts with it.
        Return (Chinese.Text.Length > 0 AndAlso Chinese.Text.Length <= text.Length AndAlso text.StartsWith(Chinese.Text))
    End Function
    '参数：text：截取的字符串
    '返回：true：text中的内容为英文，并且长度大于英文的的长度
    Private Function IsEnglishMatch(ByVal text As String) As Boolean
        ' Unlike IsChineseMatch, there is no non-empty check here, so an empty English.Text
        ' matches any text.
        Return (English.Text.Length <= text.Length AndAlso text.StartsWith(English.Text))
    End Function

    Private Function IsUkrainianMatch(ByVal text As String) As Boolean
        Return (Ukrainian.Text.Length <= text.Length AndAlso text.StartsWith(Ukrainian.Text))

    End Function

    Private Function IndexOfEmotion(ByVal text As String) As Integer
        ' Position of the first match of CurrentEmotion.Matched, or -1 when it is absent.
        Return text.IndexOf(CurrentEmotion.Matched)
    End Function

    ''' <summary>
    ''' Returns the index just past the next match at or after startIndex; with no match it returns
    ''' the match length alone. With Matched "ab", text "xxab" and start 0, the result is 4; with no
    ''' match it is 2.
    ''' </summary>
    Private Function NextEmotionIndex(ByVal text As String, ByVal startIndex As Integer) As Integer
        '没有发现表情匹配对象，直接递增一个文字大小.
        If text.IndexOf(CurrentEmotion.Matched, startIndex) < 0 Then
            Return CurrentEmotion.Matched.Length
        End If

        Return text.IndexOf(CurrentEmotion.Matched, startIndex) + CurrentEmotion.Matched.Length
    End Function


    Private Function IndexOfEnglish(ByVal text As String) As Integer
        Return text.IndexOf(English.Text)
    End Function

    Private Function IndexOfUkrainian(ByVal text As String) As Integer
        Return text.IndexOf(Ukrainian.Text)
    End Function

#End Region

End Class
