' Shows a draggable window built around an application object and a device, opened through the
' shared ShowOpenNotyGuidance. That entry point creates a fresh window on every call and, when the
' application object is itself a Form, disposes the window along with it. Dragging works through
' child controls: BindMouseEvents routes their mouse down and move events to MoveForm and their
' mouse up to RestoreSmallState, and all three share the grip point kept in mDragOffset.
' UpdateStepVisibility shows the first step's picture and label and hides the other two.
Imports quameVik.Components
Imports quameVik.Android
Imports quameVik.Android.AirDevice
Public Class frmOpenNotyGuidance
    Private Shared mForm1 As frmOpenNotyGuidance = Nothing

    Dim m_apps As quameVik.Components.IApplication
    Dim m_dev As quameVik.Android.AirDevice

    ''' <summary>
    ''' In the designer the assignments below are skipped, so m_apps and m_dev stay Nothing there.
    ''' </summary>
    Public Sub New(mApplication As quameVik.Components.IApplication, dev As quameVik.Android.AirDevice)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

        If DesignMode Then Exit Sub


        Me.m_apps = mApplication
        Me.m_dev = dev
    End Sub


    Protected Overrides Sub SetInterface()

    End Sub

    Protected Overrides Sub BeforeFormShow()
    End Sub


    ''' <summary>
    ''' Steps 2 and 3 are derived from step 1 rather than set on their own, so they are always the
    ''' opposite of it: with step 1 shown, both are hidden.
    ''' </summary>
    Private Sub UpdateStepVisibility()

        Dim s As Integer = 0

        picStep1.Visible = True
        picStep2.Visible = Not picStep1.Visible
        picStep3.Visible = Not picStep1.Visible

        lblStepContent1.Visible = picStep1.Visible
        lblStepContent2.Visible = Not lblStepContent1.Visible
        lblStepContent3.Visible = Not lblStepContent1.Visible
    End Sub


    Private Sub NextStep()

    End Sub


    ''' <summary>
    ''' No instance is reused, so two calls open two separate windows.
    ''' </summary>
    Public Shared Sub ShowOpenNotyGuidance(mApplication As quameVik.Components.IApplication, dev As quameVik.Android.AirDevice)
        Dim mFormOpennotyGuidance = New frmOpenNotyGuidance(mApplication, dev)

        ' Only a Form can raise Disposed here. For any other application object the window is not
        ' tied to it and must be closed on its own.
        If TryCast(mApplication, System.Windows.Forms.Form) IsNot Nothing Then
            AddHandler TryCast(mApplication, System.Windows.Forms.Form).Disposed, Sub()
                                                                 ' The window may already have been closed and
                                                                 ' disposed by the user, so the check keeps it from
                                                                 ' being disposed a second time.
                                                                 If mFormOpennotyGuidance IsNot Nothing AndAlso Not mFormOpennotyGuidance.IsDisposed Then
                                                                     mFormOpennotyGuidance.Dispose()
                                                                 End If
                                                             End Sub
        End If

        mFormOpennotyGuidance.Show()
    End Sub

    ''' <summary>
    ''' This walks the whole control tree depth first, so controls nested in panels drag the window
    ''' too. The form's own surface is not bound, and a second call attaches each handler again.
    ''' </summary>
    Private Sub BindMouseEvents(ByVal parent As System.Windows.Forms.Control)
        For Each item In parent.Controls
            AddHandler CType(item, System.Windows.Forms.Control).MouseDown, AddressOf OnChildMouseDown
            AddHandler CType(item, System.Windows.Forms.Control).MouseUp, AddressOf OnChildMouseUp
            AddHandler CType(item, System.Windows.Forms.Control).MouseMove, AddressOf OnChildMouseMove

            If item.HasChildren Then
                BindMouseEvents(CType(item, System.Windows.Forms.Control))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Down and move share MoveForm: the first call with the left button held records the grip, and
    ''' later calls move the window.
    ''' </summary>
    Private Sub OnChildMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MoveForm()
    End Sub

    Private Sub OnChildMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RestoreSmallState()
    End Sub

    Private Sub OnChildMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MoveForm()
    End Sub

    ''' <summary>
    ''' Where the pointer took hold of the window, relative to its corner, while the left button drags it.
    ''' </summary>
    Private mDragOffset As Point?

    ''' <summary>
    ''' Example: pointer at (500,300) with the window at (400,250) gives an offset of (100,50). When
    ''' the pointer moves to (520,310), the window goes to (420,260).
    ''' </summary>
    Private Sub MoveForm()
        ' This reads the live button state instead of e.Button, so a move with no button held
        ' clears the grip.
        If Control.MouseButtons <> MouseButtons.Left Then
            mDragOffset = Nothing
        ElseIf Not mDragOffset.HasValue Then
            mDragOffset = New Point(Cursor.Position.X - Me.Left, Cursor.Position.Y - Me.Top)
        Else
            Me.Location = New Point(Cursor.Position.X - mDragOffset.Value.X, Cursor.Position.Y - mDragOffset.Value.Y)
        End If
    End Sub

    ''' <summary>
    ''' Clearing the offset makes the next press record a fresh grip point, not reuse the old one.
    ''' </summary>
    Private Sub RestoreSmallState()
        mDragOffset = Nothing
    End Sub


    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cbShowOpenNotifyGuiDance_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub frmOpenNotyGuidance_Shown(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class
