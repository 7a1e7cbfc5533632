''' <summary>
''' Holds the answer to a replace prompt: an operation plus two flags.
''' </summary>
Public Class AskResult
    Public operation As FileOperate
    Public bInUnpromt As Boolean
    Public bOk As Boolean
End Class
