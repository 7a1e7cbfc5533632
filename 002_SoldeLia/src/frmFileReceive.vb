''' <summary>
''' The window of files received from the phone during remote support. The Shared Close closes
''' the open one, if any.
''' </summary>
Public Class frmFileReceive
    Inherits tbBaseGuiForm

    Private Shared mCurrent As frmFileReceive

    Public Sub New()
        Me.InitializeComponent()
        Me.Text = GetMultiLanguage("file_receive_caption", "Received files")
        mCurrent = Me
    End Sub

    Public Shared Shadows Sub Close()
        Dim frm As frmFileReceive = mCurrent
        mCurrent = Nothing
        If frm Is Nothing OrElse frm.IsDisposed Then Return
        If frm.InvokeRequired Then
            frm.BeginInvoke(New MethodInvoker(Sub() CType(frm, Form).Close()))
        Else
            CType(frm, Form).Close()
        End If
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        If mCurrent Is Me Then mCurrent = Nothing
        MyBase.OnFormClosed(e)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmFileReceive
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 300)
        Me.Name = "frmFileReceive"
        Me.ResumeLayout(False)
    End Sub

End Class
