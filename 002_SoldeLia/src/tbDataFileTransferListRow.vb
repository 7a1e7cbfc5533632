' Represents one row of a file transfer list whose buttons act on the AirDataTransfer held in
' tbProcess and show tooltips through the owning tree. Mouse enter and leave on the delete and
' stop buttons draw or hide those tooltips via Platform.RunUI. The path-explorer button, and the
' SMS panel button that reuses its handler, either cancel the transfer or open its file and raise
' OpenFile. A companion event-args class adds tree-node details to a transfer's phone and PC file
' paths.
Imports quameVik.Components
Imports quameVik.Android
Imports SoldeLia.Language.Data
Imports quameVik.CoreFoundation
Imports System.Drawing.Imaging
Partial Public Class tbDataFileTransferListRow
    Inherits tbProcessRow
    Public Event DeleteEvent As EventHandler
    Public Event OpenFile As EventHandler

    Public Sub New(ByVal isGroup As Boolean, ByVal groupText As String)
        MyBase.New(isGroup, groupText)

    End Sub
    Public Sub New()

    End Sub

    Public Property Progress As Integer
    Public Property tbGroupTextFont As System.Drawing.Font
    Public Property tbGroupTextForeColor As System.Drawing.Color
    Public Property tbBackgroundImage As System.Drawing.Image
    Public Property tbSplit As quameVik.Components.tbSplitStructure
    Public Property tbSelectBackgroundImage As System.Drawing.Image
    Public Property tbIcon As System.Drawing.Image
    Public Property tbText As String
    Public Property tbTextForeColor As System.Drawing.Color
    Public Property tbDeleteing
    Public Property tbCanDelete
    Public Property tbStatus
    Public Property tbRemark As String
    Public Property tbRemarkLeft As Integer
    Public Property tbTitle As String
    Public Property tbBadgeNumber As Integer
    Public Property tbDrawDeviceStatus As Boolean = True
    Public Property RowType As ContactRowType

    Public Property tbDeviceStatues As AirDeviceStatus
    Public Property tbIsInFloating As Boolean = True
    Public Property tbDeviceType As AirDeviceType
    Public Property tbDeviceFrom As AirTransferFrom
    ''' <summary>
    ''' Adds no drawing of its own, so all painting comes from tbProcessRow.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal rowBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal rowState As System.Windows.Forms.DataGridViewElementStates, ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean)
        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)

    End Sub

    Private Sub ptbButtonFileDelete_OnMouseEnter(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ptbButtonFileDelete.OnMouseEnter
        ' The tooltip is anchored at the button's left edge and bottom edge, so it appears just
        ' below the button.
        Platform.RunUI(Sub() Me.OwnerTree.DrawTooltip(RS.S_TOOLTIP_FILE_DELETE_RECORD, New Point(Me.ptbButtonFileDelete.Left, Me.ptbButtonFileDelete.Bottom)))
    End Sub

    ''' <summary>
    ''' Handles leave for both the delete and stop buttons, so leaving either hides whatever tooltip
    ''' is showing.
    ''' </summary>
    Private Sub ptbButtonFileDelete_OnMouseLeave(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ptbButtonFileDelete.OnMouseLeave, ptbButtonStopFileTransfer.OnMouseLeave
        Platform.RunUI(Sub() Me.OwnerTree.HideTooltip())
    End Sub

    Private Sub ptbButtonStopFileTransfer_OnMouseEnter(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ptbButtonStopFileTransfer.OnMouseEnter
        Platform.RunUI(Sub() Me.OwnerTree.DrawTooltip(RS.S_TOOLTIP_STOP_FILE_TRANSFER, New Point(Me.ptbButtonStopFileTransfer.Left, Me.ptbButtonStopFileTransfer.Bottom)))
    End Sub

    ''' <summary>
    ''' The stop button's visibility chooses the action. When it is visible, the click cancels the
    ''' transfer. Otherwise the transfer's Text is used as a file path to open.
    ''' </summary>
    Private Sub ptbButtonPathExplorer_CellButtonClick(ByVal sender As System.Object, ByVal e As SoldeLia.CellButtonEventArgs) Handles ptbButtonPathExplorer.CellButtonClick
        If Me.ptbButtonStopFileTransfer.Visible Then
            CType(Me.tbProcess, AirDataTransfer).Cancel()
        Else
            ' If the file is missing, an alert is shown and the handler returns before the shell
            ' call, so OpenFile is not raised.
            If Not IO.File.Exists(CType(Me.tbProcess, AirDataTransfer).Text) Then
                ClientWrapper.ShowAlert(RS.S_ALERT_FILE_SOURCE_NOT_FOUND)
                Exit Sub
            End If
            Platform.Shell(CType(Me.tbProcess, AirDataTransfer).Text)
            RaiseEvent OpenFile(Me, New EventArgs)
        End If
    End Sub

    Private Sub pnlSms_OnButtonClick() Handles pnlSms.OnButtonClick
        ' Passing Nothing as the event args is harmless because the handler never reads them.
        Me.ptbButtonPathExplorer_CellButtonClick(Me.ptbButtonPathExplorer, Nothing)
    End Sub
    Public Sub RefreshSMSRow()
        ' Takes the last segment of tbData after splitting on the separator. For example,
        ' "a||b||c" gives "c", and the replace then turns the data into "a||b||name.png||name.png"
        ' when FileName is "name". Replace changes every occurrence of "||c", not only the last.
        Dim uri = Me.tbSMS.tbData.Split("||")(Me.tbSMS.tbData.Split("||").Length - 1)
        Me.tbSMS.tbData = Me.tbSMS.tbData.Replace("||" + uri, Me.tbSMS.FileName + ".png||" + Me.tbSMS.FileName + ".png")

    End Sub
    Private Function lbImageFile_tbThumbnailCaptured() As Image
        Return Nothing

    End Function

    Private Sub pnlSmsFunctions_MouseLeave() Handles pnlSmsFunctions.MouseLeave

        Platform.RunUI(Sub() Me.OwnerTree.HideTooltip)

    End Sub

    ''' <summary>
    ''' Opens the file directly, without the existence check done by the path-explorer handler.
    ''' </summary>
    Private Sub ptbButtonOpen_CellButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Platform.Shell(CType(Me.tbProcess, AirDataTransfer).Text)
        RaiseEvent OpenFile(Me, New EventArgs)
    End Sub


    Private Sub tbDataFileTransferListRow_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave


    End Sub
End Class

''' <summary>
''' Passes the phone-side and PC-side file paths to DataTransferEventArgs and adds a tree node and
''' its type.
''' </summary>
Public Class AirDataTransferEventArgs
    Inherits DataTransferEventArgs

    Public Sub New(ByVal strFileOnPhone As String, ByVal strFileOnPC As String)
        MyBase.New(strFileOnPhone, strFileOnPC)

    End Sub

    Public Property TreeNodeType As TreeNodeType
    Public Property TreeNode As TreeNode

End Class
