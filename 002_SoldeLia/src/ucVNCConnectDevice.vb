' User control that shows a connecting display. ResetTimer arms the countdown timer. When
' OnCountDown runs, it stops that timer, shows the connecting picture and applies any custom
' vertical positions taken from the properties. Those position properties must be set before
' OnCountDown runs to have an effect.
Imports quameVik.Android
Public Class ucVNCConnectDevice
    Private intCountDown As Integer

    Public Property IsCastPC As Boolean = True
    Public Property DeviceIcon As Image
    Public Property DeviceName As String
    Public Property LoadingText As String
    Public Property SubText As String
    Public Property LoadingImage As Image
    Public Property LoadingImageTop As Integer
    Public Property LoadingTextTop As Integer

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
    End Sub

    Public Sub StartMoveCloud(ByVal blnIsInline As Boolean)
    End Sub

    Public Sub StopMoveCloud()
    End Sub

    Private Sub OnCountDown(ByVal sender As Object, ByVal e As EventArgs)
        ' Disabling the timer first keeps it from ticking again until ResetTimer re-enables it.
        Me.tmrCountDown.Enabled = False
        picConnecting.Visible = True

        ' An unset LoadingImageTop or LoadingTextTop is 0, which leaves the image or text at its
        ' designed position.
        If Me.LoadingImageTop <> 0 Then Me.picGifConnecting2.Top = Me.LoadingImageTop
        If Me.LoadingTextTop <> 0 Then Me.lblLoading.Top = Me.LoadingTextTop
    End Sub

    Public Sub ResetTimer()
        intCountDown = 3

        ' Re-enabling the timer here allows the connecting display to be triggered again after an
        ' earlier countdown has finished.
        Me.tmrCountDown.Enabled = True
    End Sub
End Class
