Imports quameVik.Components
Imports quameVik.Android
Imports System.Drawing.Imaging
Imports SoldeLia.BaseCode
Imports SoldeLia.BaseCode.Language
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports quameVik.Components.Notifier

''' <summary>
''' Base row for transfer progress; the device row inherits from it and so starts at the same
''' height.
''' </summary>
Public Class tbProcessRow
    Inherits tbDataGridViewRow


    Public Event CancelEvent As EventHandler


    ''' <summary>
    ''' Both constructors set the same 65 height, so a change here must be made in both.
    ''' </summary>
    Public Sub New(ByVal isGroup As Boolean, ByVal groupText As String)
        MyBase.New(isGroup, groupText)
        Me.tbRowHeight = 65
    End Sub

    Public Sub New()
        MyBase.New()
        Me.tbRowHeight = 65
    End Sub

    Private Sub SetupStyle()

    End Sub

    Public Property tbProgressValue As Int32 = 0

    ''' <summary>
    ''' Both counts start at 0, so a new row reports no tasks until they are set.
    ''' </summary>
    Public Property tbTotalTaskCount As Int32 = 0
    Public Property tbCurrentTaskIndex As Int32 = 0

    Public Property tbHasFileTransfering As Boolean = False


    Public Property tbSpeed As String


    Public Property tbIsFriend As Boolean = False

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal rowBounds As Rectangle, ByVal rowIndex As Integer, ByVal rowState As DataGridViewElementStates, ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean)

    End Sub

    Public Property tbProgressStyle As ProgressStyle

    Private Sub DrawProgressBox(ByVal g As Graphics, ByVal bounds As Rectangle)

    End Sub

    Private Sub DrawValue(ByVal textRectangle As Rectangle, ByVal value As Integer, ByVal g As Graphics, ByVal rowBounds As Rectangle)

    End Sub
    Private Sub DrawProgressBar(ByVal g As Graphics, ByVal bounds As Rectangle)

    End Sub
    Private Sub DrawCancel(ByVal g As Graphics, ByVal bounds As Rectangle)

    End Sub

    Private Sub tbProcessRow_MouseClick(sender As Object, e As MouseEventArgs)

    End Sub
    ''' <summary>
    ''' The device row hides this with Shadows rather than overriding it, so a call through a
    ''' tbProcessRow reference runs this method even when the row is a device row.
    ''' </summary>
    Public Sub RefreshSMSRow()

    End Sub
    Private Sub tbProcessRow_MouseMove(sender As Object, e As MouseEventArgs)

    End Sub

End Class
