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

    Private Shared Function All(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

End Class
