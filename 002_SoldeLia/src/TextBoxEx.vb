' A UserControl that holds a private TextBox field and presents it through tb-prefixed properties,
' a LoginClick event and its own TextChanged event. It also has handler methods named for the
' inner box's Enter, Click, TextChanged, Leave, LostFocus and key events. The constructor's
' InitializeComponent has an empty body, so every field keeps its default value and no handler is
' attached to anything. Property getters return fixed values and setters discard what they
' receive, so no state passes between members. Dispose is the only override that reaches the base
' class.
Imports System.Drawing.Drawing2D

Imports quameVik.Components

Public Class TextBoxEx
    Inherits System.Windows.Forms.UserControl

    Private innerTextBox As TextBox

    Private hasFocus As Boolean

    Private tbSearchTip As String

    Private _tbShowSearch As Boolean
    Private loginImage As Image

    Private mImageState As ImageState
    Private mouseState As MouseStates
    Public Event LoginClick As EventHandler
    ''' <summary>
    ''' Shadows hides Control.TextChanged: code holding a TextBoxEx reference subscribes to this
    ''' event, while code holding a Control reference still reaches the base event.
    ''' </summary>
    Public Shadows Event TextChanged As EventHandler
    Private toolTip1 As System.Windows.Forms.ToolTip


    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
    End Sub

    ''' <summary>
    ''' Like the other On* overrides here, this body does not call MyBase, so the base class's
    ''' matching event is not raised from this override.
    ''' </summary>
    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
    End Sub
    ''' <summary>
    ''' Because this is an override, it answers for every caller, including those holding a Control
    ''' reference: it reports True whether or not the control has focus.
    ''' </summary>
    Overrides ReadOnly Property Focused() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The brackets let the keyword ReadOnly serve as a property name; the getter returns True and
    ''' the setter ignores its value.
    ''' </summary>
    Property [ReadOnly]() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Shadows applies only to references typed as TextBoxEx, which get Nothing here; a Control
    ''' reference still reads and writes the base Text.
    ''' </summary>
    Shadows Property Text() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Shadows Property Enabled() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Property tbText() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Property tbSearchTipText() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Property tbMaxLength() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Property tbShowLogin() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Property tbLoginEnable() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Property tbPasswordChar() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Property tbSignInText() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Property tbMultiline() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Property tbLines() As System.String()
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.String())
        End Set
    End Property

    ''' <summary>
    ''' Nothing converts to the enum's zero value, so the getter yields ScrollBars.None.
    ''' </summary>
    Public Property tbScrollBars() As System.Windows.Forms.ScrollBars
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Windows.Forms.ScrollBars)
        End Set
    End Property

    Public Property tbSelectionStart() As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Sub SetAllTextSelected()
    End Sub

    Private Sub SetSignImage(ByVal png As String)
    End Sub

    Private Sub innerTextBox_Enter(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub innerTextBox_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub innerTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub innerTextBox_Leave(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub innerTextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub innerTextBox_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
    End Sub

    Private Sub innerTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    End Sub

    Private Sub innerTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    End Sub

    Public Sub ShowToolTip(ByVal strText As String)
    End Sub

End Class
