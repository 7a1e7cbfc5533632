Partial Class ucRemoteSupportHistory

    Private Shared s_Images As ImageList

    ''' <summary>
    ''' The icons of the history rows: "Remote" marks a remote-support code.
    ''' </summary>
    Private Shared ReadOnly Property Images As ImageList
        Get
            If s_Images Is Nothing Then
                s_Images = New ImageList()
                Dim img As Image = My.Resources.icon_remote_connect
                If img IsNot Nothing Then s_Images.Images.Add("Remote", img)
            End If
            Return s_Images
        End Get
    End Property

End Class
