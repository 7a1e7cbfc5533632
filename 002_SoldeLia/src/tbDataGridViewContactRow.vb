' Row type for a tbProcessRow-based grid that carries the display data of one contact or device
' entry: group styling, images, text and remark, device status, type and source, and AirMirror
' connection flags. Most properties just keep the last assigned value, in a private field or as
' auto-properties, with no validation, so whatever reads the row sees exactly what was set. The
' group constructor fixes RowType to Group, and NeedShowTooltip combines the group flag, the
' remark and the row's "switch" button. Painting is left to the base row.
Imports quameVik.Components

Public Class tbDataGridViewContactRow
    Inherits tbProcessRow

    Public Event DeleteEvent As EventHandler
    Public Event OpenFile As EventHandler
    Public Event RefreshDevice As EventHandler

    ''' <summary>
    ''' Neither isGroup nor groupText is read: every row built this way becomes a Group row with its
    ''' image centered, so passing isGroup = False still yields RowType = Group.
    ''' </summary>
    Sub New(ByVal isGroup As Boolean, ByVal groupText As String)

        Me._rowType = ContactRowType.Group
        Me.tbImageLayout = ItemImageLayout.Center
    End Sub

    ''' <summary>
    ''' Leaves RowType at the enum default.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Property Progress As Integer

    Private _groupFont As Font
    ''' <summary>
    ''' Group styling values are kept exactly as given; Nothing is accepted for the font.
    ''' </summary>
    Public Property tbGroupTextFont As Font
        Get
            Return Me._groupFont
        End Get
        Set(value As Font)
            Me._groupFont = value
        End Set
    End Property

    Private _groupForeColor As Color
    Public Property tbGroupTextForeColor As Color
        Get
            Return Me._groupForeColor
        End Get
        Set(value As Color)
            Me._groupForeColor = value
        End Set
    End Property

    Private _backgroundImage As Image
    Public Property tbBackgroundImage As Image
        Get
            Return Me._backgroundImage
        End Get
        Set(value As Image)
            Me._backgroundImage = value
        End Set
    End Property

    Private _split As tbSplitStructure

    Public Property tbSplit As tbSplitStructure
        Get
            Return Me._split
        End Get
        Set(value As tbSplitStructure)
            Me._split = value
        End Set
    End Property

    Private _selectedImage As Image
    Public Property tbSelectBackgroundImage As Image
        Get
            Return Me._selectedImage
        End Get
        Set(value As Image)
            Me._selectedImage = value
        End Set
    End Property

    Private _Icon As Image
    Public Property tbIcon As Image
        Get
            Return Me._Icon
        End Get
        Set(value As Image)
            Me._Icon = value
        End Set
    End Property

    Private _Text As String
    Public Property tbText As String
        Get
            Return Me._Text
        End Get
        Set(value As String)
            Me._Text = value
        End Set
    End Property

    Private _textForeColor As Color
    Public Property tbTextForeColor As Color
        Get
            Return Me._textForeColor
        End Get
        Set(value As Color)
            Me._textForeColor = value
        End Set
    End Property

    Public Property tbDeleteing As Object
        Get

        End Get
        Set(value As Object)

        End Set
    End Property

    Public Property tbCanDelete As Object
        Get

        End Get
        Set(value As Object)

        End Set
    End Property

    Public Property tbStatus As Object
        Get

        End Get
        Set(value As Object)

        End Set
    End Property

    Private _remark As String
    Public Property tbRemark As String
        Get
            Return Me._remark
        End Get
        Set(value As String)
            Me._remark = value
        End Set
    End Property

    Public Property tbRemarkLeft As Integer
        Get

        End Get
        Set(value As Integer)

        End Set
    End Property

    Public Property tbTitle As String
        Get

        End Get
        Set(value As String)

        End Set
    End Property

    Public Property tbBadgeNumber As Integer
        Get

        End Get
        Set(value As Integer)

        End Set
    End Property

    Public Property tbDrawDeviceStatus As Boolean

    ''' <summary>
    ''' Backing store for RowType. The group constructor writes it directly and the RowType setter
    ''' replaces it unchecked, so any ContactRowType value, including the enum default, can be
    ''' present.
    ''' </summary>
    Private _rowType As ContactRowType
    Public Property RowType As ContactRowType
        Get
            Return Me._rowType
        End Get
        Set(value As ContactRowType)
            Me._rowType = value
        End Set
    End Property

    Private _deviceStatus As quameVik.Android.AirDeviceStatus
    Public Property tbDeviceStatues As quameVik.Android.AirDeviceStatus
        Get
            Return Me._deviceStatus
        End Get
        Set(value As quameVik.Android.AirDeviceStatus)
            Me._deviceStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as AirDeviceStatus like _deviceStatus, so tbUseWifi holds a status value rather than a
    ''' Boolean.
    ''' </summary>
    Private _useWifi As quameVik.Android.AirDeviceStatus
    Public Property tbUseWifi As quameVik.Android.AirDeviceStatus
        Get
            Return Me._useWifi
        End Get
        Set(value As quameVik.Android.AirDeviceStatus)
            Me._useWifi = value
        End Set
    End Property

    Public Property tbIsInFloating As Boolean

    Public Property tbDeviceType As quameVik.Android.AirDeviceType

    Public Property tbDeviceFrom As quameVik.Android.AirTransferFrom

    Public Property IsAirMirrorConnected As Boolean

    Public Property IsAirMirrorDisconnected As Boolean

    Public Property DeviceRemark As String

    ''' <summary>
    ''' Evaluated on each read, not cached. AndAlso short-circuits left to right: a group row
    ''' returns False before the remark is compared. A non-group row whose tbRemark differs from
    ''' Localization.hd_warning returns False before the button lookup. Only when both checks pass
    ''' is ShowButtons queried for "switch", so a non-group row with the warning remark but no such
    ''' button still gives False.
    ''' </summary>
    Public ReadOnly Property NeedShowTooltip As Boolean
        Get
            Return Not Me.tbIsGroup AndAlso tbRemark = Localization.hd_warning AndAlso Me.ShowButtons.Select("switch").FirstOrDefault IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Adds nothing to the base drawing. Any row-specific drawing belongs after the MyBase call so
    ''' that it paints over what tbProcessRow draws.
    ''' </summary>
    Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, rowBounds As Rectangle, rowIndex As Integer, rowState As DataGridViewElementStates, isFirstDisplayedRow As Boolean, isLastVisibleRow As Boolean)
        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)
    End Sub

    Private Sub btnRemark_MouseEnter(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnRemark_MouseLeave(sender As Object, e As MouseEventArgs)

    End Sub
    Private Sub btnRemark_MouseDown(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub btnSwitch_CellButtonClick(sender As Object, e As CellButtonEventArgs)

    End Sub

    Private Sub SwitchButton_OnToggled(sender As Object, e As EventArgs)

    End Sub

    Public Sub RefreshSMSRow()

    End Sub
    Private Function GetOpen() As System.Drawing.Image

    End Function

    Private Sub AutoDeleteGroupDataRow()

    End Sub
    Private Sub Group_DeleteEvent(sender As Object, e As EventArgs)

    End Sub

End Class
