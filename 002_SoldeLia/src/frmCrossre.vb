' A window that shows one advertising picture stretched over its whole client area; clicking it
' opens the picture's address. SetCrossAdvertising passes a CrossreCommend's settings on to
' AdvertCmd. ShowAdvert sends a "func=show advert" command through the Android broadcast channel.
' StartElapsed arms a one-shot timer whose Elapsed handler turns the picture's cursor into a hand,
' and UI changes from other threads go through SafeCall.
Imports quameVik.Android
Imports quameVik.CoreModule

Public Class frmCrossre

    Event OnReloadAdvertising As EventHandler

    ''' <summary>
    ''' WithEvents makes the Handles clause on OnElapsedTime attach as soon as StartElapsed assigns
    ''' the timer; until then the field is Nothing.
    ''' </summary>
    Dim WithEvents CountElapsed As Timers.Timer

    Public Sub New(app As quameVik.Components.IApplication)
        MyBase.New
        InitializeComponent()
    End Sub

    Private Sub OnAdvertisingA(sender As Object, e As AirEventArgs)
        SafeCall(Sub() Me.picAdImg.Refresh())
    End Sub

    Private Sub ReloadAdvertising(sender As CrossreCommend)

    End Sub

    Public Sub SetCrossAdvertising(cad As CrossreCommend)
        Me.AdvertCmd.SetCrossAdvertising(cad.Tid, cad.SetConfig, cad.IsOpenUrl, cad.Interval, cad.Cancelable)
    End Sub

    Public Sub ShowAdvert()
        AppInstance.Android.Boardcast.Sync(New AndroidCrossreCommand() With {.CrossreCommend = New CrossreCommend() With {.Params = "func=show advert"}})
    End Sub

    Public Sub StartElapsed(count As Integer)
        If Me.CountElapsed Is Nothing Then
            ' Created once and reused; AutoReset False makes it fire only once per Start.
            Me.CountElapsed = New Timers.Timer() With {.AutoReset = False}
        End If
        ' count is in seconds, e.g. 5 gives 5000 ms; it must be positive, since Timers.Timer
        ' rejects an interval of zero or less, and above 2147483 the Integer product overflows.
        ' Setting Interval on a running timer restarts its countdown.
        Me.CountElapsed.Interval = 1000 * count
        Me.CountElapsed.Start()
    End Sub

    ''' <summary>
    ''' No SynchronizingObject is set, so Elapsed arrives on a pool thread and the cursor change is
    ''' wrapped in SafeCall.
    ''' </summary>
    Sub OnElapsedTime(sender As Object, e As System.Timers.ElapsedEventArgs) Handles CountElapsed.Elapsed
        SafeCall(Sub()
                     Me.picAdImg.Cursor = Cursors.Hand
                 End Sub)
    End Sub

#Region "UI"
    Protected Overrides Sub InitControls()
        Me.Text = Me.Name

        ' Placed at the origin; _ClientSizeChanged gives it the client area's size.
        Me.picAdImg = New skPictureBoxEx With {.SizeMode = PictureBoxSizeMode.Zoom, .Left = 0, .Top = 0}

        ' The handler gets the clicked address as a string; Nothing or empty opens nothing.
        Me.picAdImg.OnClickUrl = Sub(sender, s)
                                     If Not String.IsNullOrEmpty(s) Then
                                         WebHelper.OpenUrlByBrowser(s)
                                     End If
                                 End Sub
        Me.Controls.Add(Me.picAdImg)
    End Sub

    Private Sub _ClientSizeChanged(sender As Object, e As EventArgs) Handles Me.ClientSizeChanged
        ' picAdImg is Nothing before InitControls runs, and a zero-width client area is skipped so
        ' the picture keeps its last size.
        If Me.picAdImg IsNot Nothing AndAlso Me.ClientSize.Width > 0 Then
            Me.picAdImg.Width = Me.ClientSize.Width
            Me.picAdImg.Height = Me.ClientSize.Height
        End If
    End Sub

    Private Sub _DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
    End Sub

    Private Sub _BaseFormMouseDown(sender As Object, e As MouseEventArgs) Handles Me.BaseFormMouseDown

    End Sub

    Private Sub _BaseFormMouseUp(sender As Object, e As MouseEventArgs) Handles Me.BaseFormMouseUp

    End Sub

    Private Sub FrmBasgFormMouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
#End Region

End Class
