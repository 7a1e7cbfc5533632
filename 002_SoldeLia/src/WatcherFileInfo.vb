''' <summary>
''' Pairs a PC file path with its device-side path and an update time.
''' </summary>
Public Class WatcherFileInfo
    Public Property FileOnPC As String
    Public Property FileOniPhone As String
    Public Property UpdateTime As DateTime
End Class
