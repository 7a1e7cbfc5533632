' Defines a DataGridView row type that exposes tb-prefixed properties for images, text, a call
' type, a key and two flags, beside private fields for title, remark and time text with their
' positions, fonts and colours. Each getter returns a fixed value, either Nothing or True, and
' each setter ignores its argument, so nothing set on a row can be read back. Paint has an empty
' body that does not call the base class, and the three mouse handlers are empty too.
Imports quameVik.Android
Imports quameVik.Components

Public Class tbDataGridViewGameRow
    Inherits DataGridViewRow

    Private mBGImage As Image
    Private mSplitImage As Image
    Private mSelectImage As Image
    Private mIconImage As Image
    Private mIconNeed2Round As Image
    Private mIconSize As Int32
    Private mIconDrawSize As Size
    Private mTitle As String
    Private mTitleX As Int32
    Private mTitleY As Int32
    Private mTitleWidth As Int32
    Private mTitleFont As Font
    Private mTitleColor As Color
    Private mTitleShadowColor As Color
    Private mTitleBackColor As Color
    Private mRemark As String
    Private mRemarkX As Int32
    Private mRemarkY As Int32
    Private mRemarkFont As Font
    Private mRemarkColor As Color
    Private mRemarkShadowColor As Color
    Private mTime As String
    Private mTimeX As Int32
    Private mTimeY As Int32
    Private mTimeFont As Font
    Private mTimeColor As Color
    Private mTimeShadowColor As Color
    Private mCallType As CallType
    Private mCallTypeImg As Image
    Private mCallTypeX As Int32
    Private mCallTypeY As Int32

    Private mFileIcon As Image
    Private mImgBackGround As Image
    Private mImgState As ImageState
    Private mWidth As Int32
    Private IsMouseLeaving As Boolean
    Private mouseState As MouseStates
    Public Event DeleteEvent As EventHandler
    ''' <summary>
    ''' Only this field and mHoverIconNeed2Round start with a value; the other fields start as
    ''' Nothing, zero or an empty structure.
    ''' </summary>
    Private selectAll As Boolean = True
    Private mMouseHoverImage As Image
    Private mHoverIconNeed2Round As Boolean = True
    ''' <summary>
    ''' Protected, so derived row types can reach it directly; tbKey neither reads nor writes it.
    ''' </summary>
    Protected mKey As String

    Public Sub New()
    End Sub

    Public Property tbBackgroundImage() As Image
        Get
            ' Returns Nothing whatever was assigned, because the setter below stores nothing; the
            ' other Nothing-returning properties follow the same pattern.
            Return Nothing
        End Get
        Set(ByVal value As Image)

        End Set
    End Property

    Public Property tbSplit As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property tbSelectBackgroundImage() As Image
        Get
            Return Nothing
        End Get
        Set(ByVal value As Image)

        End Set
    End Property

    Public Property tbIcon() As Image
        Get
            Return Nothing
        End Get
        Set(ByVal value As Image)

        End Set
    End Property

    Public Property tbTitle() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property tbRemark() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property tbTime() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property tbCallType() As CallType
        Get
            ' Nothing converts to CallType's default value if CallType is a value type, which for
            ' an enum is 0.
            Return Nothing
        End Get
        Set(ByVal value As CallType)

        End Set
    End Property

    Public Property tbKey() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property tbNotDistrub() As Boolean
        Get
            ' Reports True on every row, so any caller that tests this flag takes its True branch
            ' whatever it assigned.
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property tbIconNeed2Round() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Empty and without a MyBase.Paint call, so neither the row's cells nor its header are drawn
    ''' by the row.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal rowBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal rowState As System.Windows.Forms.DataGridViewElementStates, ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean)

    End Sub

    ''' <summary>
    ''' These handlers match MouseEventHandler, so AddHandler can attach them to a control's mouse
    ''' events; their empty bodies make that attachment do nothing.
    ''' </summary>
    Private Sub OnRowDelete(a As Object, c As MouseEventArgs)

    End Sub

    Private Sub OnRowMouseDown(a As Object, c As MouseEventArgs)

    End Sub

    Private Sub OnRowMouseUp(a As Object, c As MouseEventArgs)

    End Sub

End Class
