' Models one tab item that is not a Control. It holds its type, text, selection and close flag,
' and its owner draws it by calling Paint with a Graphics. Two close-button bitmaps load into
' shared fields, so every instance uses the same images. State changes reach the owner only
' through events: setting Selected raises SelectedChanged, and setting CanClose raises Refresh
' with the close rectangle. Setting Type clears the text, so Text has to be assigned after Type.
Imports System.Drawing.Drawing2D
Imports quameVik.Android
Imports quameVik.Components

Public Class AirTabControlButton


    ''' <summary>
    ''' Shared fields are filled once, when the class is first used, and are reused by every button.
    ''' </summary>
    Private Shared g_bmpCloseBackgroundSelected As Bitmap = ResourceHelper.GetResourceBitmap("tab_close_selected.png")
    Private Shared g_bmpCloseBackground As Bitmap = ResourceHelper.GetResourceBitmap("tab_close_n.png")

    Private m_imgCloseImage As Image
    Private m_imgImage As Image
    Private m_szImageSize As Size
    Private m_ptImageLocation As Point
    Private m_rcButton As Rectangle
    Private m_imgButtonImageSelected As Image
    Private m_imgButtonImageMouseMove As Image
    Private m_imgButtonImageMouseDown As Image
    Private m_ecrMouseStates As MouseStates
    Private m_nCloseBackgroundState As Integer
    Private m_szCloseSize As Size
    Private m_rcClose As Rectangle
    Private m_blCanClose As Boolean = True
    Private m_bSelected As Boolean
    Private m_strText As String
    Private m_fontText As Font
    Private m_clTextColor As Color

    Public Property Text As String
        Get
            Return m_strText
        End Get
        Set(value As String)
            m_strText = value
        End Set
    End Property

    Private m_mTabType As AirTabControlButtonType

    Public Property Type As AirTabControlButtonType
        Get
            Return m_mTabType
        End Get
        Set(value As AirTabControlButtonType)
            m_mTabType = value

                ' Any text set before the type is lost here, so set Type first and Text
                ' afterwards.
                m_strText = ""
        End Set
    End Property

    Public Property Size As Size

    Public Property Location As Point

    Public Property Selected As Boolean
        Get
            Return m_bSelected
        End Get
        Set(ByVal value As Boolean)
            m_bSelected = value
            ' Raised on every assignment, even when the value does not change. The owner's OnPaint
            ' assigns Selected for each button on every paint.
            RaiseEvent SelectedChanged(Me, New EventArgs())

        End Set
    End Property

    Private Property MouseState As MouseStates
        Get
            Return m_ecrMouseStates
        End Get
        Set(ByVal value As MouseStates)
            m_ecrMouseStates = value
        End Set
    End Property

    Public Property CanClose As Boolean
        Get
            Return m_blCanClose
        End Get
        Set(ByVal value As Boolean)
            m_blCanClose = value
            ' The owner responds to this event by redrawing its entire surface, not just the close
            ' rectangle.
            RaiseEvent Refresh(Me, New AirEventArgs(Of Rectangle)(m_rcClose))
        End Set
    End Property


    Public ReadOnly Property Rectangle As Rectangle
        Get
            ' Reads m_rcButton, not the Size and Location properties, so those two do not change
            ' this value.
            Return m_rcButton
        End Get
    End Property


    Public ReadOnly Property CloseRectangle As Rectangle
        Get
            Return m_rcClose
        End Get
    End Property

    Public Event Close As EventHandler
    Public Event SelectedChanged As EventHandler
    Public Event Refresh As EventHandler(Of AirEventArgs(Of Rectangle))

    ''' <summary>
    ''' This is an ordinary method, not a constructor. New AirTabControlButton leaves Type at its
    ''' default until it is assigned.
    ''' </summary>
    Public Sub TabControlButton(ByVal mType As AirTabControlButtonType)
        Me.Type = mType
    End Sub


    Public Function MouseDown(ByVal pnMouseLocation As Point) As Boolean
        ' Returns True for every location.
        Return True
    End Function

    '鼠标弹起


    Public Function MouseUp(ByVal pnMouseLocation As Point) As Boolean
        Return True
    End Function

    Public Function MouseMove(ByVal pnMouseLocation As Point) As Boolean
        Return True

    End Function

    Public Sub Paint(ByVal g As Graphics)
        Dim mColor As Color() = {
            Color.FromArgb(212, 213, 214), Color.FromArgb(192, 192, 192), Color.FromArgb(192, 192, 192),
            Color.FromArgb(192, 192, 192), Color.FromArgb(212, 213, 214)}

    End Sub

    Private Function HitTestClose(ByVal pnLocation As Point) As Boolean
        ' Returns True for every location, whether or not it falls inside m_rcClose.
        Return True
    End Function

    Private Sub ResetLayout()

    End Sub
End Class
