''' <summary>
''' Shown in the device list while the account has no device bound; its cancel button raises
''' OnCancel so the owner can hide it.
''' </summary>
Public Class ucNoBindingDevice
    Inherits UserControl

    Public Event OnCancel As EventHandler

    Public Sub New()
        Me.InitializeComponent()
        Me.lblMsg.Text = GetMultiLanguage("no_binding_device", "No device is bound to this account yet.")
        Me.btnCancel.Text = GetMultiLanguage("btnCancel", "Cancel")
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        RaiseEvent OnCancel(Me, EventArgs.Empty)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(240, 32)
        Me.btnCancel.TabIndex = 1
        '
        'ucNoBindingDevice
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.btnCancel)
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Name = "ucNoBindingDevice"
        Me.Size = New System.Drawing.Size(240, 160)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
