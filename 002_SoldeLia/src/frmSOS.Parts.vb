Partial Public Class frmSOS

    ' The bottom bar, the right bar and the control panel of the cast window.
    Friend WithEvents pnlControlPanel As New quameVik.Components.tbPanel()
    Friend WithEvents pnlBottom As New quameVik.Components.tbPanel()
    Friend WithEvents pnlRight As New quameVik.Components.tbPanel()

    Private Shared Sub DebugWrite(strMsg As String)
        Debug.WriteLine("frmSOS: " & strMsg)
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
