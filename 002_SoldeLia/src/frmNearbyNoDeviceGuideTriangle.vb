' Sizes itself to 230 by 52 pixels, then queues SetTriangle on the thread pool, which waits 5 ms
' and asks for a repaint.
Partial Public Class frmNearbyNoDeviceGuideTriangle
    Public Sub New(ByVal blnIsUp As Boolean)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Call Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        Me.Width = 230
        Me.Height = 52
        If blnIsUp = True Then
            Threading.ThreadPool.QueueUserWorkItem(Sub() Me.SetTriangle(True))
        Else
            Threading.ThreadPool.QueueUserWorkItem(Sub() Me.SetTriangle(False))
        End If
    End Sub

    Private Sub SetTriangle(ByVal blnIsUp As Boolean)
        Call System.Threading.Thread.Sleep(5)
        ' BeginInvoke needs a window handle, so before one exists the repaint is requested
        ' directly from the pool thread.
        If Me.IsHandleCreated = False Then
            Call Me.Invalidate()
        Else
            Call Me.BeginInvoke(New Action(Sub() Me.Invalidate()))
        End If
    End Sub
End Class
