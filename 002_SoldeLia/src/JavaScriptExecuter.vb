''' <summary>
''' Keeps the web views of a window from outliving it.
''' </summary>
Public NotInheritable Class JavaScriptExecuter

    Private Sub New()
    End Sub

    ''' <summary>
    ''' When the window is disposed, the web browsers on it are disposed too.
    ''' </summary>
    Public Shared Sub DisposeSelfWeb(frm As Form)
        If frm Is Nothing Then Return
        AddHandler frm.Disposed, Sub() DisposeWebs(frm)
    End Sub

    Private Shared Sub DisposeWebs(parent As Control)
        For Each ctl As Control In parent.Controls.Cast(Of Control)().ToList()
            If TypeOf ctl Is WebBrowser Then
                ctl.Dispose()
            Else
                DisposeWebs(ctl)
            End If
        Next
    End Sub

End Class
