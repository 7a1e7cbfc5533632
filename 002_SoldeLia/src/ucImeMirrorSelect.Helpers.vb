Partial Class ucImeMirrorSelect

    ''' <summary>
    ''' This picker, for the calls that must run on its own thread.
    ''' </summary>
    Private ReadOnly Property It As ucImeMirrorSelect
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Runs the action on the picker's thread: at once when already on it.
    ''' </summary>
    Private Sub RunInMainThread(action As Action)
        If Me.InvokeRequired Then
            Me.BeginInvoke(action)
        Else
            action()
        End If
    End Sub

    ''' <summary>
    ''' The English caption of the phone screen mode in the education edition.
    ''' </summary>
    Private Function GetEduScreenName() As String
        Return LanguageTextHelper.GetText("edu_screen_name", "Phone Screen")
    End Function

End Class
