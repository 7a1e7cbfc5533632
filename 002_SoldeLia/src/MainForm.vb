''' <summary>
''' The main window after sign-in. Its body shows one page at a time (frmMain, frmManagement,
''' frmRegisterSuccess ...): a page is a Form shown inside the body. The library finds this
''' window by its type name (MyForm.GetMainForm("MainForm")).
''' </summary>
Public Class MainForm
    Inherits quameVik.Components.tbBaseGuiForm

    Private Shared mInstance As MainForm
    Private mCurrentPage As Form

    Public Sub New()
        Me.InitializeComponent()
        Me.Text = Application.ProductName
        mInstance = Me
    End Sub

    ''' <summary>
    ''' The open main window, or Nothing before sign-in and after it closed.
    ''' </summary>
    Public Shared ReadOnly Property Instance As MainForm
        Get
            Return mInstance
        End Get
    End Property

    ''' <summary>
    ''' Runs a call on the main window's thread and waits for it; without a main window (or on its
    ''' own thread) the call runs at once.
    ''' </summary>
    Public Shared Shadows Function Invoke(method As [Delegate]) As Object
        Dim frm As MainForm = mInstance
        If frm Is Nothing OrElse frm.IsDisposed OrElse Not frm.IsHandleCreated OrElse Not frm.InvokeRequired Then
            Return method.DynamicInvoke()
        End If
        Return CType(frm, Control).Invoke(method)
    End Function

    Public Function IsInvokeRequired() As Boolean
        Return Me.InvokeRequired
    End Function

    Public Sub ShowForm(formType As Type)
        Me.ShowForm(formType, True, False, True)
    End Sub

    ''' <summary>
    ''' Shows a page of the given Form type in the window's body.
    ''' </summary>
    ''' <param name="blnReuse">Show the page of that type already in the body instead of a new one.</param>
    ''' <param name="blnKeepPrevious">Keep the page shown before (hidden) instead of closing it.</param>
    ''' <param name="blnFill">Fill the body; otherwise the page keeps its own size, centred.</param>
    Public Sub ShowForm(formType As Type, blnReuse As Boolean, blnKeepPrevious As Boolean, blnFill As Boolean)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(Sub() Me.ShowForm(formType, blnReuse, blnKeepPrevious, blnFill)))
            Return
        End If

        Dim page As Form = Nothing
        If blnReuse Then
            For Each ctl As Control In Me.pnlBody.Controls
                If ctl.GetType() Is formType AndAlso Not ctl.IsDisposed Then
                    page = CType(ctl, Form)
                    Exit For
                End If
            Next
        End If

        If page Is Nothing Then
            page = CType(Activator.CreateInstance(formType), Form)
            page.TopLevel = False
            page.FormBorderStyle = FormBorderStyle.None
            Me.pnlBody.Controls.Add(page)
        End If

        If blnFill Then
            page.Dock = DockStyle.Fill
        Else
            page.Dock = DockStyle.None
            page.Location = New Point(Math.Max(0, (Me.pnlBody.Width - page.Width) \ 2), Math.Max(0, (Me.pnlBody.Height - page.Height) \ 2))
        End If

        Dim previous As Form = mCurrentPage
        mCurrentPage = page
        page.Show()
        page.BringToFront()

        If previous IsNot Nothing AndAlso previous IsNot page AndAlso Not previous.IsDisposed Then
            If blnKeepPrevious Then
                previous.Hide()
            Else
                previous.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Goes back to the device management page, bringing the window to the front.
    ''' </summary>
    Public Sub SwitchManage()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.SwitchManage))
            Return
        End If
        Me.ShowForm(GetType(frmManagement), True, True, True)
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        Me.Show()
        Me.Activate()
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        If mInstance Is Me Then mInstance = Nothing
        MyBase.OnFormClosed(e)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'pnlBody
        '
        Me.pnlBody.BackColor = System.Drawing.Color.White
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 0)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(900, 600)
        Me.pnlBody.TabIndex = 0
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.pnlBody)
        Me.MinimumSize = New System.Drawing.Size(640, 420)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MainForm"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlBody As System.Windows.Forms.Panel

End Class
