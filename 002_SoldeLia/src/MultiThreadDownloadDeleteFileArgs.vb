Imports quameVik.CoreFoundation

''' <summary>
''' Which files go with a removed download task: the finished file, the part file left in the
''' temporary folder, or both.
''' </summary>
Public Class MultiThreadDownloadDeleteFileArgs

    Public Property TempPath As String
    Public Property DeleteFullFile As Boolean
    Public Property DeleteTempFile As Boolean

    ''' <summary>
    ''' The part file always goes; the finished file only when blnDeleteFile.
    ''' </summary>
    Public Shared Function createArgs(tempPath As String, blnDeleteFile As Boolean) As MultiThreadDownloadDeleteFileArgs
        Return New MultiThreadDownloadDeleteFileArgs With {.TempPath = tempPath, .DeleteFullFile = blnDeleteFile, .DeleteTempFile = True}
    End Function

    Public Shared Function onlyFullFile(tempPath As String) As MultiThreadDownloadDeleteFileArgs
        Return New MultiThreadDownloadDeleteFileArgs With {.TempPath = tempPath, .DeleteFullFile = True, .DeleteTempFile = False}
    End Function

    Public Sub DeleteFiles(item As MultiThreadDownloadItem)
        If DeleteFullFile Then DeleteFile(item.FullPath)
        If DeleteTempFile AndAlso Not String.IsNullOrEmpty(TempPath) AndAlso Not String.IsNullOrEmpty(item.FileName) Then
            DeleteFile(IO.Path.Combine(TempPath, IO.Path.GetFileName(item.FileName)))
        End If
    End Sub

    Private Shared Sub DeleteFile(path As String)
        Try
            If Not String.IsNullOrEmpty(path) AndAlso IO.File.Exists(path) Then IO.File.Delete(path)
        Catch ex As IO.IOException
        Catch ex As UnauthorizedAccessException
        End Try
    End Sub

End Class
