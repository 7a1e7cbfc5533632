Imports quameVik.CoreFoundation
Imports quameVik.Components
Imports quameVik.Android
Imports System.Web

Public Class frmPCSourceFrame
    Inherits tbBaseGuiForm

    Private mApplication As quameVik.Components.IApplication
    Private mLanguage As LanguageInterface
    Private Shared mInstance As frmPCSourceFrame = Nothing
    Private Shared ReadOnly mLockHelper As New Object
    Private mLastLocation As Point
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()


        ' Must follow InitializeComponent and needs the main window's message center already open,
        ' since the language interface is read from it.
        Me.mApplication = frmMain.MsgCenter
        Me.mLanguage = Me.mApplication.Language
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        mInstance = Me
        Me.InitFrame()

    End Sub
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
    End Sub
    ''' <summary>
    ''' Only returns the stored shared instance and never creates one, so callers must handle
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetInstance() As frmPCSourceFrame

        Return mInstance

    End Function

    ''' <summary>
    ''' Opens the frame of the PC-source window (the one frame, created on first use), owned by the
    ''' session's main window: signing out closes it with the windows that one owns, and so ends the sharing.
    ''' </summary>
    Public Shared Function ShowFrame() As frmPCSourceFrame
        Dim frm As frmPCSourceFrame = GetInstance()
        If frm Is Nothing OrElse frm.IsDisposed Then frm = New frmPCSourceFrame()
        frm.Owner = MainForm.Instance
        frm.Show()
        frm.Activate()
        Return frm
    End Function

    ''' <summary>
    ''' Hosts the PC-source window in the middle panel; its edges move the frame.
    ''' </summary>
    Private Sub InitFrame()
        Dim source As New frmPCSource(Me.mApplication) With {.TopLevel = False, .FormBorderStyle = FormBorderStyle.None, .Dock = DockStyle.Fill}
        Me.ClientSize = New Size(source.Width + Me.pnlLeft.Width + Me.pnlRight.Width, source.Height + Me.pnlTop.Height + Me.pnlBottom.Height)
        Me.SkPanel1.Controls.Add(source)
        source.Show()
        For Each pnl As Control In {Me.pnlLeft, Me.pnlTop, Me.pnlRight, Me.pnlBottom}
            AddHandler pnl.MouseDown, AddressOf Me.OnPanelMouseDown
            AddHandler pnl.MouseMove, AddressOf Me.OnPanelMouseMove
            AddHandler pnl.MouseUp, AddressOf Me.OnPanelMouseUp
        Next
    End Sub
    Private Sub OnPanelMouseDown(a As Object, c As MouseEventArgs)
        mLastLocation = Control.MousePosition
    End Sub

    Private Sub OnPanelMouseMove(a As Object, c As MouseEventArgs)
        If c.Button <> MouseButtons.Left Then Return
        Me.Location += New Size(Control.MousePosition.X - mLastLocation.X, Control.MousePosition.Y - mLastLocation.Y)
        mLastLocation = Control.MousePosition
    End Sub
    Private Sub OnPanelMouseUp(a As Object, c As MouseEventArgs)
        mLastLocation = Point.Empty
    End Sub
    ''' <summary>
    ''' The frame goes with its sharing: closing it stops the shared screen.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        Dim source As frmPCSource = frmPCSource.GetInstance(Me.mApplication)
        If source IsNot Nothing Then source.StopConnect()
        mInstance = Nothing
    End Sub

    ''' <summary>
    ''' The session's end takes the frame and its sharing, also while a box is open in it: Mono closes no
    ''' window that a modal box disabled, so closing the owner's windows leaves it, and the screen shared.
    ''' </summary>
    Public Shared Sub EndWithSession()
        Dim frm As frmPCSourceFrame = GetInstance()
        If frm Is Nothing OrElse frm.IsDisposed Then Return
        frm.BeforeFormClose(False)
        frm.Dispose()
    End Sub
End Class
