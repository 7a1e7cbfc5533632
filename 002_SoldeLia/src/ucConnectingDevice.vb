' Shows a "connecting" panel with a main message, a sub-line, an image and a cancel button that
' raises OnCancel. A timer counts ticks between ResetTimer and StopTimer and rewrites the sub-line
' with the elapsed count each tick. The first tick ever also narrows the panel and the control
' once.
Imports quameVik.Android

Public Class ucConnectingDevice
    Public Event OnCancel As EventHandler

    Private Sub _Cancel(sender As Object, e As EventArgs) Handles btnCancel.Click
        RaiseEvent OnCancel(Nothing, Nothing)
    End Sub

    Public Sub New(device As AirDevice)
        InitializeComponent()
    End Sub

    Public Property LoadingText As String
        Get
            Return lblConnecting.Text
        End Get
        Set(value As String)
            lblConnecting.Text = value
        End Set
    End Property

    Public Property SubText As String
        Get
            Return lblSubText.Text
        End Get
        Set(value As String)
            lblSubText.Text = value
        End Set
    End Property

    Private Sub _NavigateURL(sender As Object, e As EventArgs)
    End Sub
    Public Property LoadingImage As Image
        Get
            Return picConnecting.BackgroundImage
        End Get
        Set(value As Image)
            picConnecting.BackgroundImage = value
        End Set
    End Property

    ''' <summary>
    ''' Read on every tick, so a change shows up at the next tick.
    ''' </summary>
    Public Property ShowDots As Boolean

#Region "timer"
    Dim iCounter As Integer
    ''' <summary>
    ''' StopTimer and ResetTimer both zero iCounter, so this flag is what keeps the shrink from
    ''' repeating.
    ''' </summary>
    Private bShrunk As Boolean
    Sub ResetTimer()
        tmrCountDown.Enabled = True
        tmrCountDown.Start()
        iCounter = 0
    End Sub
    Sub StopTimer()
        tmrCountDown.Enabled = False
        tmrCountDown.Stop()
        iCounter = 0
    End Sub

    Private Sub _Tick(sender As Object, e As EventArgs) Handles tmrCountDown.Tick
        ' The first tick after the first reset shrinks the panel to Width − 10 and sizes the control to
        ' match. For example, 233 becomes 223.
        If iCounter = 0 AndAlso Not bShrunk Then
            bShrunk = True
            pnlMain.Width = Width - 10
            Width = pnlMain.Width
            pnlMain.Dock = DockStyle.None
        End If
        iCounter = iCounter + 1
        ' Division here gives a Double. Tick 10 shows "1", and tick 15 shows "1.5".
        Dim str As String = ((iCounter / 10)).ToString() + " 秒"
        Dim sSub As String = If(ShowDots, " (" + str + "..." + ")", " (" + str + ")")
        lblSubText.AutoSize = True
        lblSubText.LinkArea = New LinkArea(sSub.Length, 4)
        lblSubText.Text = sSub
    End Sub
#End Region
End Class
