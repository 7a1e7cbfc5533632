''' <summary>
''' Turns paths into the form the phone's file system uses.
''' </summary>
Public NotInheritable Class InfoControl

    Private Shared ReadOnly mInstance As New InfoControl()

    Private Sub New()
    End Sub

    Public Shared Function GetInstance() As InfoControl
        Return mInstance
    End Function

    ''' <summary>
    ''' Forward slashes, one leading slash, no trailing one (for example "\DCIM\Camera\" gives
    ''' "/DCIM/Camera").
    ''' </summary>
    Public Function ToPhoneDir(ByVal strPath As String) As String
        Dim path As String = If(strPath, "").Replace("\"c, "/"c)
        While path.Contains("//")
            path = path.Replace("//", "/")
        End While
        If Not path.StartsWith("/") Then path = "/" & path
        If path.Length > 1 AndAlso path.EndsWith("/") Then path = path.TrimEnd("/"c)
        Return path
    End Function

End Class
