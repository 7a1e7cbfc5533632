' A data grid row for a file transfer list that adds display properties and hooks mouse and
' double-click handling onto its owning grid. Painting drives the behaviour: while tbCanDelete is
' set, each paint records the row in the grid's Tag and re-registers the grid handlers. A pressed
' row button then clears the flag and starts deletion. On the next paint the cleared flag raises
' DeleteEvent if the button is still pressed. Double-clicking either starts deletion or raises
' OpenFile, depending on the same button state.
Imports System.Drawing.Drawing2D
Imports quameVik.Components
Imports quameVik.Android


Public Class tbDataFileTransferListRow : Inherits tbProcessRow


#Region "Events"

    Public Event DeleteEvent As EventHandler
    Public Event OpenFile As EventHandler

#End Region

#Region "Properties"

#Region "Base"


    ''' <summary>
    ''' Passes the group flag and group text to the base row unchanged.
    ''' </summary>
    Sub New(ByVal isGroup As Boolean, ByVal groupText As String)
        MyBase.New(isGroup, groupText)
    End Sub

    Sub New()
        MyBase.New()
    End Sub


    Public Property Progress As Integer

    Public Property tbGroupTextFont As Font
    Public Property tbGroupTextForeColor As Color
    Public Property tbBackgroundImage As Image
    Public Property tbSplit As tbSplitStructure
    Public Property tbSelectBackgroundImage As Image
    Public Property tbIcon As Image
    Public Property tbText As String
    Public Property tbTextForeColor As Color

    ''' <summary>
    ''' Declared without a type, so this and the next two properties are Object; an unset
    ''' tbCanDelete reads as Nothing, which the test in Paint treats as False.
    ''' </summary>
    Public Property tbDeleteing

    Public Property tbCanDelete

    Public Property tbStatus


    Public Property tbRemark As String
    Public Property tbRemarkLeft As Int32
    Public Property tbTitle As String


    Public Property tbBadgeNumber As Integer

    ''' <summary>
    ''' Defaults to True, as does tbIsInFloating, so these hold until a caller clears them.
    ''' </summary>
    Public Property tbDrawDeviceStatus As Boolean = True


    Public Property RowType As ContactRowType


    Public Property tbDeviceStatues As AirDeviceStatus
    Public Property tbIsInFloating As Boolean = True

    Public Property tbDeviceType As AirDeviceType

    Public Property tbDeviceFrom As AirTransferFrom

#End Region


#End Region


#Region "Methods"


#Region "Base"


    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal rowBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal rowState As System.Windows.Forms.DataGridViewElementStates, ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean)

        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)


        If Me.tbCanDelete Then

            ' The grid's Tag ends up pointing at whichever deletable row was painted last.
            DataGridView.Tag = Me

            ' Paint runs on every repaint, so each handler is removed before it is added. This
            ' keeps one subscription per handler; without it each repaint would add another copy
            ' and every mouse event would run once per paint.
            RemoveHandler Me.DataGridView.MouseMove, AddressOf DataGridView_MouseMove
            RemoveHandler Me.DataGridView.MouseDown, AddressOf DataGridView_MouseDown
            RemoveHandler Me.DataGridView.MouseUp, AddressOf DataGridView_MouseUp
            RemoveHandler Me.DataGridView.ShowToolTip, AddressOf DataGridView_ShowToolTip
            RemoveHandler Me.DataGridView.DoubleClick, AddressOf DataGridView_DoubleClick
            AddHandler Me.DataGridView.MouseMove, AddressOf DataGridView_MouseMove
            AddHandler Me.DataGridView.MouseDown, AddressOf DataGridView_MouseDown
            AddHandler Me.DataGridView.MouseUp, AddressOf DataGridView_MouseUp
            AddHandler Me.DataGridView.ShowToolTip, AddressOf DataGridView_ShowToolTip
            AddHandler Me.DataGridView.DoubleClick, AddressOf DataGridView_DoubleClick


            If (Me.tbButton.tbButtonState = MouseStates.MouseDown) Then

                ' Clearing the flag first sends the next paint to the Else branch. There
                ' StopDelete runs, and DeleteEvent fires if the button is still down.
                Me.tbCanDelete = False
                StartDelete()

            End If
        Else

            StopDelete()

            If (Me.tbButton.tbButtonState = MouseStates.MouseDown) Then
                RaiseEvent DeleteEvent(Me, Nothing)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Forwards the grid's mouse events to the inherited handlers, passing this row rather than the
    ''' event arguments.
    ''' </summary>
    Private Sub DataGridView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        MouseMove(Me)

    End Sub

    Private Sub DataGridView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        MouseDown(Me)

    End Sub

    Private Sub DataGridView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        MouseUp(Me)

    End Sub

    Private Sub DataGridView_ShowToolTip(ByVal sender As Object, ByVal e As CellButtonEventArgs)

        ShowToolTip()


    End Sub

    Private Sub ShowToolTip()


    End Sub


    Private Sub DataGridView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        ' Uses the same button-state test as Paint, so a double-click on a pressed button starts
        ' deletion instead of opening the file.
        If (Me.tbButton.tbButtonState = MouseStates.MouseDown) Then

            Me.tbCanDelete = False
            StartDelete()

        Else
            RaiseEvent OpenFile(Me, Nothing)
        End If

    End Sub

#End Region

#Region "Inherits"

    Public Sub RefreshSMSRow()


    End Sub


#End Region


#Region "Private"

    Private Function GetDeleteImage() As Image
        Return Nothing
    End Function

    Private Sub StartDelete()

    End Sub

    Private Sub mAnimateImage_OnFrameChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub


    Private Sub StopDelete()

    End Sub

#End Region

#End Region


End Class
