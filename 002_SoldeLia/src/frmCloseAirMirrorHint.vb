''' <summary>
''' Modal prompt shown before closing an AirMirror session. Its wording depends on the mode passed
''' in, and its answer comes back through DialogResult and NoHint. Clicking btnKeepAlive gives
''' Ignore, btnDirectClose gives Yes and btnClose gives No. The matching MouseDown handlers set
''' Ignore, Yes and Cancel on press, but only while DialogResult is still None. NoHint reports the
''' cbNoHint checkbox, so the caller can read it together with the result after the dialog ends.
''' </summary>
Public Class frmCloseAirMirrorHint

    ''' <summary>
    ''' Returns the warning label text, which is the mode-specific message the constructor picked,
    ''' not a button caption.
    ''' </summary>
    Public ReadOnly Property Selected As String
        Get
            Return Me.lblWarning.Text
        End Get
    End Property

    Public ReadOnly Property NoHint As Boolean
        Get
            Return Me.cbNoHint.Checked
        End Get
    End Property

    Public Sub New(airmirrorMode As quameVik.Android.AirMirrorMode)
        '此调用是设计器所必需的。
        InitializeComponent()

        ' Cast and Mirror get their own texts; every other AirMirrorMode value falls through to
        ' the AirPlay texts. Cast and AirPlay share the kHide caption for btnKeepAlive.
        If airmirrorMode = quameVik.Android.AirMirrorMode.Cast Then
            Me.lblWarning.Text = Localization.kClose_AirCast_Msg
            Me.btnKeepAlive.Text = Localization.kHide
            Me.btnDirectClose.Text = Localization.kClose_AirCast
        ElseIf airmirrorMode = quameVik.Android.AirMirrorMode.Mirror Then
            Me.lblWarning.Text = Localization.Main_Page_Close_AirMirror_Msg
            Me.btnKeepAlive.Text = Localization.Main_Page_Keep_AirMirror_Background
            Me.btnDirectClose.Text = Localization.kCloseAirMirror
        Else
            Me.lblWarning.Text = Localization.kClose_AirPlay_Msg
            Me.btnKeepAlive.Text = Localization.kHide
            Me.btnDirectClose.Text = Localization.Main_Page_Close_AirPlay
        End If

        AddHandler btnClose.Click, AddressOf btnClose_Click
        AddHandler btnKeepAlive.Click, AddressOf btnKeepAlive_Click
        AddHandler btnDirectClose.Click, AddressOf btnDirectClose_Click

        AddHandler btnClose.MouseDown, AddressOf btnClose_MouseDown
        AddHandler btnDirectClose.MouseDown, AddressOf btnDirectClose_MouseDown
        AddHandler btnKeepAlive.MouseDown, AddressOf btnKeepAlive_MouseDown
        Me.txtTitle.BringToFront()

        Me.txtTitle.Text = Localization.Close_AirMirror_Hint_Title

        Me.cbNoHint.Text = Localization.Hint_No_More_Show

        ' Same size rule as frmBindingDevice: width 375, height four times Theme.HighDpi(40).
        Me.Size = New Size(375, 4 * Theme.HighDpi(40))
    End Sub

    Private Sub btnKeepAlive_Click(sender As Object, e As EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Ignore
    End Sub

    Private Sub btnDirectClose_Click(sender As Object, e As EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.No
    End Sub

    Private Sub btnClose_MouseDown(sender As Object, e As MouseEventArgs)
        If Me.DialogResult = System.Windows.Forms.DialogResult.None Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub btnDirectClose_MouseDown(sender As Object, e As MouseEventArgs)
        If Me.DialogResult = System.Windows.Forms.DialogResult.None Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        End If
    End Sub


    Private Sub btnKeepAlive_MouseDown(sender As Object, e As MouseEventArgs)
        If Me.DialogResult = System.Windows.Forms.DialogResult.None Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Ignore
        End If
    End Sub
End Class
