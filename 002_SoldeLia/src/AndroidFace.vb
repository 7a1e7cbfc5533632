''' <summary>
''' The faces offered by the message editor: the Unicode emoticons, U+1F600 to U+1F64F.
''' </summary>
Public NotInheritable Class AndroidFace

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Keys As IEnumerable(Of String)
        Get
            Return Enumerable.Range(&H1F600, &H50).Select(Function(cp) Char.ConvertFromUtf32(cp))
        End Get
    End Property

End Class
