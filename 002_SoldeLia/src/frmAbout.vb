Imports quameVik.Components

Partial Public Class frmAbout

    Private mMouseDownPoint As Point

    Public Sub New(ByVal app As quameVik.Components.IApplication)
    End Sub

    ''' <summary>
    ''' 设置属性
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()
    End Sub

    Protected Overrides Sub BeforeFormShow()
    End Sub

    Private Sub InitLabels()
    End Sub

    Private Sub InitButtons()
    End Sub

    ''' <summary>
    ''' 改变位置
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChangePosition()
    End Sub

    ''' <summary>
    ''' This is shared so a caller can open the window from an IApplication alone, without
    ''' holding a form instance.
    ''' </summary>
    Public Shared Sub ShowAbout(ByVal mApplication As quameVik.Components.IApplication)
    End Sub

    ''' <summary>
    ''' Windows Forms raises mouse events on the child control under the pointer, not on the
    ''' form. Each label or panel that should move the window must be passed here.
    ''' </summary>
    Private Sub AttachDragHandlers(ByVal ctrl As Control)
    End Sub

    Private Sub OnDragMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub OnDragMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub OnDragMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub OnButtonClick1(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnButtonClick2(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnButtonClick3(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnButtonClick4(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub OnButtonClick5(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
End Class
