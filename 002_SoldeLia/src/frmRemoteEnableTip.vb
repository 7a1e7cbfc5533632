''' <summary>
''' A tip popped over a window (PopForm): a text and one button whose callback runs when clicked.
''' </summary>
Public Class frmRemoteEnableTip
    Inherits tbBaseGuiForm

    Private mCallback As Action

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Puts strValue into the place holder {0} of strFormat; a text without one is left as it is.
    ''' </summary>
    Public Shared Function EtherpadReplacement(ByVal strFormat As String, ByVal strValue As String) As String
        If String.IsNullOrEmpty(strFormat) Then Return If(strValue, "")
        If Not strFormat.Contains("{0}") Then Return strFormat
        Return strFormat.Replace("{0}", If(strValue, ""))
    End Function

    ''' <summary>
    ''' Shows the tip centred over parent. The button closes it and then runs btnCallback.
    ''' </summary>
    Public Shared Function PopForm(ByVal parent As Form, ByVal text As String, ByVal buttonText As String, Optional ByVal btnCallback As Action = Nothing) As frmRemoteEnableTip
        Dim frm As New frmRemoteEnableTip()
        frm.lblText.Text = text
        frm.btnAction.Text = buttonText
        frm.mCallback = btnCallback
        If parent IsNot Nothing AndAlso Not parent.IsDisposed Then
            frm.StartPosition = FormStartPosition.Manual
            frm.Location = New Point(parent.Left + (parent.Width - frm.Width) \ 2, parent.Top + (parent.Height - frm.Height) \ 2)
            frm.Show(parent)
        Else
            frm.Show()
        End If
        Return frm
    End Function

    Private Sub btnAction_Click(sender As Object, e As EventArgs) Handles btnAction.Click
        Dim callback As Action = mCallback
        Me.Close()
        If callback IsNot Nothing Then callback()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblText = New System.Windows.Forms.Label()
        Me.btnAction = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(20, 30)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(340, 90)
        Me.lblText.TabIndex = 0
        '
        'btnAction
        '
        Me.btnAction.Location = New System.Drawing.Point(110, 130)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Size = New System.Drawing.Size(160, 34)
        Me.btnAction.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(352, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(24, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "X"
        '
        'frmRemoteEnableTip
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(380, 180)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.btnAction)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmRemoteEnableTip"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents btnAction As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
