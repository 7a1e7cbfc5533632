''' <summary>
''' Tells that the phone's USB driver is being installed. One window at a time: a second call
''' shows the open one for the new device.
''' </summary>
Public Class frmInstallingDriver
    Inherits tbBaseGuiForm

    Private Shared mInstance As frmInstallingDriver

    Public Sub New()
        Me.InitializeComponent()
        Me.Text = GetMultiLanguage("installing_driver_caption", "USB driver")
        Me.btnClose.Text = GetMultiLanguage("btnOK", "OK")
    End Sub

    Public Shared Sub ShowInstanceNew(ByVal app As IApplication, ByVal strDeviceId As String)
        If mInstance Is Nothing OrElse mInstance.IsDisposed Then
            mInstance = New frmInstallingDriver()
        End If
        mInstance.lblMsg.Text = String.Format(GetMultiLanguage("installing_driver_msg", "Installing the USB driver for the phone {0}..."), strDeviceId)
        If Not mInstance.Visible Then mInstance.Show()
        mInstance.Activate()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.prgInstall = New System.Windows.Forms.ProgressBar()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(20, 20)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(340, 40)
        Me.lblMsg.TabIndex = 0
        '
        'prgInstall
        '
        Me.prgInstall.Location = New System.Drawing.Point(20, 66)
        Me.prgInstall.Name = "prgInstall"
        Me.prgInstall.Size = New System.Drawing.Size(340, 16)
        Me.prgInstall.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prgInstall.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(270, 96)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 30)
        Me.btnClose.TabIndex = 2
        '
        'frmInstallingDriver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 140)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.prgInstall)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInstallingDriver"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents prgInstall As System.Windows.Forms.ProgressBar
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
