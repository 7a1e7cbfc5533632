''' <summary>
''' Re-raises the link, button and checkbox clicks as GoOn, SelectDevice and NoHint, passing the
''' original sender and arguments so the host can respond. It starts and stops mcpMoveCloud on the
''' host's main form, calling directly on the current thread.
''' </summary>
Public Class ucVNCNoSupportDevice
    Inherits System.Windows.Forms.UserControl

    ''' <summary>The mirror this control is laid over.</summary>
    Public Property hostDevice As VNCHost

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
    End Sub

    Public Sub StartMoveCloud()
        ' hostDevice must be set before this is called.
        mcpMoveCloud.StartMoveCloud(hostDevice.MainForm)
    End Sub

    Public Sub StopMoveCloud()
        mcpMoveCloud.StopMoveCloud()
    End Sub

    Public Event GoOn As EventHandler
    Public Event SelectDevice As EventHandler
    Public Event NoHint As EventHandler

    Private Sub lblGoOn_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblGoOn.LinkClicked
        RaiseEvent GoOn(sender, e)
    End Sub

    Private Sub btnSelectDevice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectDevice.Click
        RaiseEvent SelectDevice(sender, e)
    End Sub

    Private Sub cbNoHint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbNoHint.Click
        RaiseEvent NoHint(sender, e)
    End Sub
End Class
