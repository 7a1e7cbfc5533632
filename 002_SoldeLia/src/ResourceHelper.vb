''' <summary>
''' Images of the program's resources looked up by file name: "tab_close_n.png" reads the
''' resource tab_close_n.
''' </summary>
Public NotInheritable Class ResourceHelper

    Private Sub New()
    End Sub

    Public Shared Function GetResourceBitmap(fileName As String) As Bitmap
        Dim name As String = IO.Path.GetFileNameWithoutExtension(fileName)
        Try
            Return TryCast(My.Resources.ResourceManager.GetObject(name), Bitmap)
        Catch ex As Resources.MissingManifestResourceException
            Return Nothing
        End Try
    End Function

End Class
