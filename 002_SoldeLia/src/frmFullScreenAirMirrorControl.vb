''' <summary>
''' The full-screen window of the mirroring view. Its delegate type carries the control logs
''' (error code and time used) that the mirroring view raises.
''' </summary>
Public Class frmFullScreenAirMirrorControl
    Inherits tbBaseGuiForm

    Public Delegate Sub OnSendControlLogDelegate(ByVal code As AirErrorCode, ByVal lngUseTime As Long)

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmFullScreenAirMirrorControl
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFullScreenAirMirrorControl"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
    End Sub

End Class
