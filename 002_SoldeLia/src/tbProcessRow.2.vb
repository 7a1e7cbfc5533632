' Paints a DataGridView row with extra content on top of the base row, choosing the drawing
' routine from its progress style. tbProgressStyle holds that style, and the first constructor
' sets it to Group when asked. Paint hands the graphics and row bounds to the matching routine,
' and styles without a case, Group included, get only the base painting.
Imports System.Drawing.Drawing2D
Imports quameVik.Android
Imports quameVik.Components

Public Class tbProcessRow
    Inherits tbDataGridViewRow

    Public Event CancelEvent As EventHandler

    ''' <summary>
    ''' When isGroup is False, tbProgressStyle keeps its enum default. groupText is stored in either
    ''' case.
    ''' </summary>
    Public Sub New(isGroup As Boolean, groupText As String)
        MyBase.New()
        SetInterface()
        If isGroup Then
            tbProgressStyle = ProgressStyle.Group
        End If
        Me.GroupText = groupText
    End Sub
    Public Sub New()
        SetInterface()
    End Sub

    Private Sub SetInterface()
    End Sub

    Public Property tbProgressValue As Integer
    Public Property tbTotalTaskCount As Integer
    Public Property tbCurrentTaskIndex As Integer
    Public Property tbHasFileTransfering As Boolean
    Public Property tbSpeed As String
    Public Property tbIsFriend As Boolean = False

#Region "重写事件"
    Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, rowBounds As Rectangle, rowIndex As Integer, rowState As DataGridViewElementStates, isFirstDisplayedRow As Boolean, isLastVisibleRow As Boolean)
        ' The base row is drawn first so that the style-specific drawing appears over the standard
        ' cells.
        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)
        ' There is no Case Else, so any unlisted style adds nothing to the base painting.
        Select Case tbProgressStyle
            Case ProgressStyle.Progress
                PaintProgressStyle(graphics, rowBounds)
            Case ProgressStyle.Failed
                PaintFailedStyle(graphics, rowBounds)
            Case ProgressStyle.ConnectingDevice
                PaintConnectingDeviceStyle(graphics, rowBounds)
        End Select
    End Sub
#End Region

#Region "状态：进度"
    ''' <summary>
    ''' Paint reads this value each time the row is drawn, so a change appears at the row's next
    ''' repaint.
    ''' </summary>
    Public Property tbProgressStyle As ProgressStyle

    Dim mIntDeltaBackground As Integer = 0


    Dim mRectCancel As Rectangle
    Private Sub PaintProgressStyle(g As Graphics, rect As Rectangle)

    End Sub

    Private Sub PaintCancel(rect As Rectangle, intDelta As Integer, g As Graphics, rectBackground As Rectangle)

    End Sub
#End Region

#Region "状态：失败"
    Private Sub PaintFailedStyle(g As Graphics, rect As Rectangle)
    End Sub
#End Region

#Region "鼠标事件"
    Private Sub DataGridView_MouseDown(sender As Object, e As MouseEventArgs)

    End Sub

    Public Sub RefreshSMSRow()

    End Sub

    Private Sub DataGridView_MouseUp(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub PaintConnectingDeviceStyle(g As Graphics, rect As Rectangle)

    End Sub
#End Region

End Class
