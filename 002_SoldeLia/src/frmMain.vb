''' <summary>
''' The home page of the main window: the device panel (AirDeviceControl) on the left and,
''' beside it, a content panel without padding that other views dock into. The panel holds the
''' message center (frmMsgCenter, the IApplication of the signed-in session).
''' </summary>
Public Class frmMain
    Inherits tbBaseGuiForm

    Private Shared mCurrent As frmMain
    Private mMsgCenter As frmMsgCenter

    Public Sub New()
        Me.InitializeComponent()
        mCurrent = Me
        Me.ucDevices.setAirSocket(Master.Socket)
        Me.ucDevices.InitNew(Master.User, GetMultiLanguage("main_my_devices", "My devices"), False)

        mMsgCenter = New frmMsgCenter(Master.Socket)
        mMsgCenter.TopLevel = False
        mMsgCenter.FormBorderStyle = FormBorderStyle.None
        mMsgCenter.Dock = DockStyle.Fill
        Me.pnlContents.Controls.Add(mMsgCenter)
        mMsgCenter.Show()
    End Sub

    ''' <summary>
    ''' The content panel of the home page shown now (Nothing before the main window opens).
    ''' </summary>
    Public Shared ReadOnly Property NoPaddingDockContentsPanel As Panel
        Get
            If mCurrent Is Nothing OrElse mCurrent.IsDisposed Then Return Nothing
            Return mCurrent.pnlContents
        End Get
    End Property

    ''' <summary>
    ''' The device panel of the home page shown now (Nothing before the main window opens).
    ''' </summary>
    Public Shared ReadOnly Property DeviceControl As AirDeviceControl
        Get
            If mCurrent Is Nothing OrElse mCurrent.IsDisposed Then Return Nothing
            Return mCurrent.ucDevices
        End Get
    End Property

    ''' <summary>
    ''' The message center of the home page shown now (Nothing before the main window opens).
    ''' </summary>
    Friend Shared ReadOnly Property MsgCenter As frmMsgCenter
        Get
            If mCurrent Is Nothing OrElse mCurrent.IsDisposed Then Return Nothing
            Return mCurrent.mMsgCenter
        End Get
    End Property

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        If mCurrent Is Me Then mCurrent = Nothing
        MyBase.OnFormClosed(e)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlContents = New System.Windows.Forms.Panel()
        Me.ucDevices = New AirDeviceControl()
        Me.SuspendLayout()
        '
        'ucDevices
        '
        Me.ucDevices.Dock = System.Windows.Forms.DockStyle.Left
        Me.ucDevices.Location = New System.Drawing.Point(0, 0)
        Me.ucDevices.Name = "ucDevices"
        Me.ucDevices.Size = New System.Drawing.Size(260, 600)
        Me.ucDevices.TabIndex = 0
        '
        'pnlContents
        '
        Me.pnlContents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContents.Location = New System.Drawing.Point(260, 0)
        Me.pnlContents.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContents.Name = "pnlContents"
        Me.pnlContents.Padding = New System.Windows.Forms.Padding(0)
        Me.pnlContents.Size = New System.Drawing.Size(640, 600)
        Me.pnlContents.TabIndex = 1
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.pnlContents)
        Me.Controls.Add(Me.ucDevices)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMain"
        Me.Text = "frmMain"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlContents As System.Windows.Forms.Panel
    Friend WithEvents ucDevices As AirDeviceControl

End Class
