' Modal prompt that asks whether to bind a device and reports the answer only through
' DialogResult: clicking btnBinding gives OK, btnCancel gives Cancel and btnClose gives No. Each
' button also has a MouseDown handler that sets a result on press, but only while DialogResult is
' still None, so it never overwrites a choice already made. For btnClose that press-time value is
' Cancel, not the No its Click handler writes.
Partial Public Class frmBindingDevice

    Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        AddHandler btnClose.Click, AddressOf btnClose_Click
        AddHandler btnCancel.Click, AddressOf btnCancel_Click
        AddHandler btnBinding.Click, AddressOf btnBinding_Click

        AddHandler btnClose.MouseDown, AddressOf btnClose_MouseDown
        AddHandler btnBinding.MouseDown, AddressOf btnBinding_MouseDown
        AddHandler btnCancel.MouseDown, AddressOf btnCancel_MouseDown
        Me.txtTitle.BringToFront()

        Me.txtTitle.Text = Localization.Binding_Device

        Me.btnBinding.Text = Localization.Binding_Device

        Me.btnCancel.Text = Localization.Not_Now

        Me.lblWarning.Text = Localization.Device_Already_Exist_Binding_hint

        ' Width is fixed at 375 while height scales with Theme.HighDpi: four times what it returns
        ' for 40, e.g. 160 if it returns 40 unchanged.
        Me.Size = New Size(375, 4 * Theme.HighDpi(40))
    End Sub

    Private Sub btnBinding_Click(sender As Object, e As EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.No
    End Sub

    Private Sub btnClose_MouseDown(sender As Object, e As MouseEventArgs)
        If Me.DialogResult = System.Windows.Forms.DialogResult.None Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub btnBinding_MouseDown(sender As Object, e As MouseEventArgs)
        If Me.DialogResult = System.Windows.Forms.DialogResult.None Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_MouseDown(sender As Object, e As MouseEventArgs)
        If Me.DialogResult = System.Windows.Forms.DialogResult.None Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub
End Class
