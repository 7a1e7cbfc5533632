' Shows a small draggable popup, reached through one cached instance, that waits for its hint
' label to change size, then fits itself to its panel and closes itself when a timer ticks.
' Dragging works by storing the press point on mouse down and shifting the form by the pointer's
' offset while the left button is held. Resizing and closing both hide the shadow form and clear
' the VIP flag in the shared config.
Imports quameVik.Android
Imports quameVik.Components

Public Class frmFreeMembership
    Public Sub New()
        '注意: 以下过程是 Windows 窗体设计器所必需的
        '可以使用 Windows 窗体设计器修改它。  
        '不要使用代码编辑器修改它。
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
    Public Shared ReadOnly Property Instance As frmFreeMembership
        Get
            ' The Static local keeps one form across calls, and a new one is built only when none
            ' exists or the last one was disposed.
            Static instanceValue As frmFreeMembership
            If instanceValue Is Nothing OrElse instanceValue.IsDisposed Then
                instanceValue = New frmFreeMembership()
            End If
            Return instanceValue
        End Get
    End Property
#Region "Properties"
#End Region
#Region "Constructors"
#End Region
#Region "Methods"
    Protected Overrides Sub InitControls()
        InitMouseMove()
    End Sub
    Private Sub InitMouseMove()
        AddHandler Me.MouseDown, New MouseEventHandler(AddressOf Me.frmAbout_MouseDown)
        AddHandler Me.MouseMove, New MouseEventHandler(AddressOf Me.frmAbout_MouseMove)
        AddHandler Me.MouseUp, New MouseEventHandler(AddressOf Me.frmAbout_MouseUp)
    End Sub
#End Region

#Region "Event Handlers"
    Private Sub frmAbout_MouseDown(sender As Object, e As MouseEventArgs)
        Me.beginPoint = e.Location
    End Sub

    Private Sub frmAbout_MouseMove(sender As Object, e As MouseEventArgs)
        Try
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                ' For example, pressing at (10,10) and moving to (15,12) shifts the form 5 right
                ' and 2 down. Any exception is swallowed, so a failed move is ignored.
                Me.Location = New Point(Me.Left - (Me.beginPoint.X - e.Location.X), Me.Top - (Me.beginPoint.Y - e.Location.Y))
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmAbout_MouseUp(sender As Object, e As MouseEventArgs)
    End Sub
    Private Sub btnGet_Click(sender As Object, e As EventArgs) Handles btnGet.Click

    End Sub


    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fits the form to the panel with a 20-pixel margin. This resize also runs the SizeChanged
    ''' handler below.
    ''' </summary>
    Private Sub lblHimt_SizeChanged(sender As Object, e As EventArgs) Handles lblHimt.SizeChanged
        picLoading.Visible = False
        Me.Size = New Size(pnlDragDrop.Width + 20, pnlDragDrop.Height + 20)
        ' The form closes on the timer's first tick.
        tmrClose.Enabled = True
    End Sub

    Private Sub tmrClose_Tick(sender As Object, e As EventArgs) Handles tmrClose.Tick
        Me.Close()
    End Sub

    Private Sub frmFreeMembership_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        m_ShadowForm.Visible = False
        Registry.Instance.Config.IsVip = False
    End Sub

    Private Sub frmFreeMembership_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        m_ShadowForm.Visible = False
        Registry.Instance.Config.IsVip = False
    End Sub

    Private Sub frmFreeMembership_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Hides the list's vertical scrollbar by making it fully transparent.
        lblHimt.UI_InvokeListBox.VScroll.Opacity = 0
    End Sub

#End Region
End Class
