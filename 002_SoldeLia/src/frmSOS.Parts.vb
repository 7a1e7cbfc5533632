Partial Public Class frmSOS
    Implements IFloatingForm

    ' The bottom bar, the right bar and the control panel of the cast window.
    Friend WithEvents pnlControlPanel As New quameVik.Components.tbPanel()
    Friend WithEvents pnlBottom As New quameVik.Components.tbPanel()
    Friend WithEvents pnlRight As New quameVik.Components.tbPanel()

    Private Shared Sub DebugWrite(strMsg As String)
        Debug.WriteLine("frmSOS: " & strMsg)
    End Sub

    ''' <summary>
    ''' While the left button is held, the system moves the window as a drag of its caption.
    ''' </summary>
    Private Sub ProcessDragEvent(button As MouseButtons) Implements IFloatingForm.ProcessDragEvent
        If button <> MouseButtons.Left Then Return
        quameVik.CoreModule.MyForm.ReleaseCapture()
        quameVik.CoreModule.MyForm.SendMessage(Me.Handle, quameVik.CoreModule.MyForm.WM_NCLBUTTONDOWN, quameVik.CoreModule.MyForm.HT_CAPTION, 0)
    End Sub

    ''' <summary>
    ''' Puts a caption button on the right of the window's top bar.
    ''' </summary>
    Private Sub AddButtonMenu(btn As Control)
        If btn Is Nothing Then Return
        btn.Dock = DockStyle.Right
        Me.pnlTop.Controls.Add(btn)
    End Sub

End Class
