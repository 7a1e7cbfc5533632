''' <summary>
''' Shows a connection failure message beside an icon, with a retry link below it, and raises Retry
''' when the link is clicked. The text, link caption and image are exposed as properties over the
''' child controls. OnLayout re-measures and centres the group whenever layout runs, so changing the
''' text takes effect at the next layout pass. HintTextAlign converts between the label's nine-way
''' ContentAlignment and a left, centre or right choice.
''' </summary>
Public Class ucConnectDeviceFailure
    Public Event Retry As EventHandler

    Private Sub _Retry(sender As Object, e As EventArgs) Handles btnRetry.Click
        RaiseEvent Retry(Nothing, Nothing)
    End Sub

    Public Property LoadingText As String
        Get
            Return lblConnectedFailure.Text
        End Get
        Set(value As String)
            lblConnectedFailure.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Lays the panel out on the room the control has: the message beside the icon, wrapped to that room, the retry
    ''' link under the message, the whole centred (the designer leaves the link on the icon and the message 89 px wide).
    ''' </summary>
    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        ' Layout can fire while the designer code is still building children, before pnlMain
        ' exists.
        If pnlMain Is Nothing Then Return
        ' The room is the width to the right of the message minus a 20 px margin, never below 50.
        ' For example, a width of 400 with the label at 60 gives 320. A width of 100 gives 20,
        ' which is raised to 50.
        Dim room As Integer = Math.Max(Me.ClientSize.Width - lblConnectedFailure.Left - 20, 50)
        Dim text As Size = TextRenderer.MeasureText(lblConnectedFailure.Text, lblConnectedFailure.Font, New Size(room, 0), TextFormatFlags.WordBreak)
        ' Six pixels of slack are added, but the width never passes the room. Four pixels are
        ' added to the measured height.
        lblConnectedFailure.Size = New Size(Math.Min(text.Width + 6, room), text.Height + 4)
        ' Size addition pads the link's measured text by 12 px across and 8 px down.
        btnRetry.Size = TextRenderer.MeasureText(btnRetry.Text, btnRetry.Font) + New Size(12, 8)
        btnRetry.Location = New Point(lblConnectedFailure.Left, lblConnectedFailure.Bottom + 4)
        ' The panel's right edge is whichever of the message or the link reaches further. Its
        ' bottom is the bottom of the link.
        pnlMain.Size = New Size(Math.Max(lblConnectedFailure.Right, btnRetry.Right), btnRetry.Bottom)
        ' The panel is centred, but clamped at 0 so it never starts off the left or top edge. For
        ' example, (400 − 300) \ 2 = 50.
        pnlMain.Location = New Point(Math.Max((Me.ClientSize.Width - pnlMain.Width) \ 2, 0), Math.Max((Me.ClientSize.Height - pnlMain.Height) \ 2, 0))
    End Sub

    Public Property RetryText As String
        Get
            Return btnRetry.Text
        End Get
        Set(value As String)
            btnRetry.Text = value
        End Set
    End Property
    Public Property FailedImage As Global.System.Drawing.Image
        Get
            Return picLoadingFailure.Image
        End Get
        Set(value As Global.System.Drawing.Image)
            picLoadingFailure.Image = value
        End Set
    End Property

    Public Property HintTextAlign As HorizontalAlignment
        Get
            ' Any row of a column maps to that column, so TopRight and BottomRight both read back
            ' as Right.
            Select Case lblConnectedFailure.TextAlign
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    Return HorizontalAlignment.Center
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    Return HorizontalAlignment.Right
                Case Else
                    Return HorizontalAlignment.Left
            End Select
        End Get
        Set(value As HorizontalAlignment)
            ' The setter always picks the middle row. Setting Right yields MiddleRight even if the
            ' label was TopRight before.
            Select Case value
                Case HorizontalAlignment.Center
                    lblConnectedFailure.TextAlign = ContentAlignment.MiddleCenter
                Case HorizontalAlignment.Right
                    lblConnectedFailure.TextAlign = ContentAlignment.MiddleRight
                Case Else
                    lblConnectedFailure.TextAlign = ContentAlignment.MiddleLeft
            End Select
        End Set
    End Property
End Class
