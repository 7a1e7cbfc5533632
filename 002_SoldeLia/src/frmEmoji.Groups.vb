' Drives the emoji picker's category buttons and hands a picked emoji to listeners. A group type
' marks one category button as selected, and RefreshButton reaches this through SelectEmojiGroup.
' A picked code point arrives as an integer, becomes a string, sets the dialog result to OK and
' goes out through the EmojiSelected event. Losing focus hides the form.
Imports quameVik.Android

Partial Public Class frmEmoji

#Region "Initialization"
    ''' <summary>
    ''' The category buttons show their names beside their icons.
    ''' </summary>
    Private Sub InitControl()
        btnPeople.tbText = LblPeople
        btnNature.tbText = LblNature
        btnFood.tbText = LblFood
        btnCelebration.tbText = LblCelebration
        btnActivity.tbText = LblActivity
        btnTravel.tbText = LblTravel
        btnObjects.tbText = LblObjects
    End Sub
#End Region

#Region "EmojiGroup"
    Private Sub SelectEmojiGroup(ByVal egtType As EmojiGroupType)
        ' Each button compares itself with the same group type, so at most one is selected, and
        ' none for a value outside these seven.
        btnPeople.Selection = egtType = EmojiGroupType.People
        btnNature.Selection = egtType = EmojiGroupType.Nature
        btnFood.Selection = egtType = EmojiGroupType.FoodAndDrink
        btnCelebration.Selection = egtType = EmojiGroupType.Celebration
        btnActivity.Selection = egtType = EmojiGroupType.Activity
        btnTravel.Selection = egtType = EmojiGroupType.TravelAndPlaces
        btnObjects.Selection = egtType = EmojiGroupType.ObjectsSymbols

    End Sub
#End Region

#Region "Emoji"
    Private Sub EmojiGroupControl_EmojiSelected(sender As Object, e As AirEventArgs(Of Integer))
        Dim ug As New UnicodeUtility
        'e.Value should be: 0x1F603
        Dim strCodePoint As String = ug.ToUTF16(e.Value)
        ' This is set before the event is raised, so its handlers already see OK.
        Me.DialogResult = DialogResult.OK
        RaiseEvent EmojiSelected(Me, New AirEventArgs(Of String)(strCodePoint))
    End Sub
#End Region

#Region "Diplay"
    Private Sub RefreshButton(ByVal egtType As EmojiGroupType)
        SelectEmojiGroup(egtType)
    End Sub
#End Region

#Region "Handle Click"
    Private Sub cbAutoClose_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub frmEmoji_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        ' The form is hidden rather than closed, so the same instance can be shown again.
        Me.Hide()

    End Sub

#End Region

End Class
