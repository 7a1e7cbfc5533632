''' <summary>
''' The outcome of work done off the UI thread: its result, or that it failed with an exception.
''' </summary>
Public Class AsyncResultEx(Of T)

    Public Property Result As T

    Public Property IsAsyncProcessException As Boolean

End Class
