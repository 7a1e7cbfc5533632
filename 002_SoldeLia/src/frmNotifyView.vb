''' <summary>
''' The body of the USB device window for one state: connecting (with its text), how to turn on
''' USB debugging, or the same with a button to say it is on (btnHasEnableDebumode, which the
''' owner handles).
''' </summary>
Public Class frmNotifyView
    Inherits UserControl


    Public Sub New(ByVal owner As frmUSBDevice)
        Me.InitializeComponent()

        Me.btnHasEnableDebumode.Text = GetMultiLanguage("usb_debug_enabled_button", "I have turned on USB debugging")
    End Sub

    Public Sub SetView(ByVal view As BootstrapURL.ReisterView, Optional ByVal text As String = Nothing)
        Select Case view
            Case BootstrapURL.ReisterView.Running
                Me.lblMsg.Text = If(text, GetMultiLanguage("usb_connecting", "Connecting to the phone..."))
                Me.btnHasEnableDebumode.Visible = False
            Case BootstrapURL.ReisterView.KnowHowToEnableDebugMode
                Me.lblMsg.Text = If(text, GetMultiLanguage("usb_how_enable_debug", "Open the phone's Settings, Developer options, and turn on USB debugging."))
                Me.btnHasEnableDebumode.Visible = False
            Case Else
                Me.lblMsg.Text = If(text, GetMultiLanguage("usb_has_enable_debug", "Turn on USB debugging on the phone, then confirm below."))
                Me.btnHasEnableDebumode.Visible = True
        End Select
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnHasEnableDebumode = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHasEnableDebumode
        '
        Me.btnHasEnableDebumode.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnHasEnableDebumode.Name = "btnHasEnableDebumode"
        Me.btnHasEnableDebumode.Size = New System.Drawing.Size(400, 36)
        Me.btnHasEnableDebumode.TabIndex = 1
        Me.btnHasEnableDebumode.Visible = False
        '
        'frmNotifyView
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.btnHasEnableDebumode)
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Name = "frmNotifyView"
        Me.Size = New System.Drawing.Size(400, 240)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnHasEnableDebumode As System.Windows.Forms.Button

End Class
