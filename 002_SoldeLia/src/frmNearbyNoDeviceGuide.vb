Partial Public Class frmNearbyNoDeviceGuide
    ''' <summary>
    ''' Created once with the form and reused, so HideTriangle removes the same control ShowTriangle
    ''' added.
    ''' </summary>
    Private frmTriangle As New frmNearbyNoDeviceGuideTriangle(True)

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Call Me.InitializeComponent()

    End Sub

    Private Sub lblMain_LinkClicked(a As Object, c As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Call apvAppPasswayJump.Instance.Jump()
        Call Me.Close()
        Return
    End Sub

    Private Sub ShowTriangle(a As Object, c As System.EventArgs)
        Call frmMain.NoPaddingDockContentsPanel.Controls.Add(Me.frmTriangle)
        Call NearbyDeviceManager.Instance.ShowGuide()
        Return
    End Sub

    Private Sub HideTriangle(a As Object, c As System.EventArgs)
        Call frmMain.NoPaddingDockContentsPanel.Controls.Remove(Me.frmTriangle)
        Return
    End Sub

End Class
