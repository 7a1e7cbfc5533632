''' <summary>
''' Job 7, messages: the message editor's face picker offers the faces and hands the clicked one
''' on, closing as OK.
''' </summary>
<TestFixture>
Public Class MessagesTests

    <Test>
    Public Sub FacePickerHandsOnTheClickedFace()
        Using f As New SoldeLia.frmAndroidSMSFaces()
            f.InitialFaces()
            Dim items As List(Of Control) = All(f).Where(Function(c) TypeOf c Is SoldeLia.CtrlFaceItem).ToList()
            Assert.AreEqual(SoldeLia.AndroidFace.Keys.Count(), items.Count, "one item a face")

            Dim picked As String = Nothing
            AddHandler f.FaceChange, Sub(face) picked = face
            GetType(Control).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(
                items(2), {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Dim third As String = SoldeLia.AndroidFace.Keys(2)
            Assert.AreEqual(third, picked)
            Assert.AreEqual(third, f.Face)
            Assert.AreEqual(DialogResult.OK, f.DialogResult)
        End Using
    End Sub

    <Test>
    Public Sub EmojiPickerHandsOnTheClickedEmoji()
        Using f As New SoldeLia.frmEmoji()
            f.Show()
            Application.DoEvents()
            Dim grid As SoldeLia.EmojiGroupControl = All(f).OfType(Of SoldeLia.EmojiGroupControl)().Single()
            Dim picked As String = Nothing
            AddHandler f.EmojiSelected, Sub(s, e) picked = e.Value
            ' The second cell of the first line of the faces.
            Dim w As Integer = 26 + SoldeLia.EmojiConsts.MARGIN_BETWEEN_ITEM
            Dim x As Integer = (grid.ClientSize.Width - w * SoldeLia.EmojiConsts.COUNT_PER_LINE + SoldeLia.EmojiConsts.MARGIN_BETWEEN_ITEM) \ 2 + w + 5
            Dim y As Integer = (grid.ClientSize.Height - w * SoldeLia.EmojiConsts.MAX_LINE + SoldeLia.EmojiConsts.MARGIN_BETWEEN_ITEM) \ 2 + 5
            grid.Refresh()
            GetType(SoldeLia.EmojiGroupControl).GetMethod("_OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {x, y})
            Assert.AreEqual(Char.ConvertFromUtf32(128577), picked)
        End Using
    End Sub

    Private Shared Function All(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

End Class
