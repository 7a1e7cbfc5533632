''' <summary>
''' Holds the outcome of an import: its type, handled files, a cancel flag and cancelled files.
''' </summary>
Public Class ImportCompleteArgs
    Public Type As ImportType
    Public ListFiles As List(Of String)
    Public CancelFlag As Boolean
    Public ListCancelFiles As List(Of String)
End Class
