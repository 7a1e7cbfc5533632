' Provides a base window with helpers for showing, hiding and translating itself.
' BackgroundImageEx picks between two image sources by the operating system's major version, and
' TitleText is a view onto the form's own caption. ApplyLanguage passes the caption and then every
' nested control's text through TranslateData. BindingMouseDown recursively attaches the three
' child mouse handlers to every control below the form.
Imports quameVik.Components

Public Class frmPngBase

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property BackgroundImageEx As System.Drawing.Image
        Get
            ' Major version 10 or higher takes the Windows 10 image. For example, a system
            ' reporting 6 gets the default one.
            If Environment.OSVersion.Version.Major >= 10 Then
                Return GetWin10Background()
            Else
                Return GetDefaultBackground()
            End If
        End Get
        Set(value As System.Drawing.Image)
        End Set
    End Property


    ''' <summary>
    ''' The mode the dialog is shown in.
    ''' </summary>
    Public Property FormMode As SoldeLiaType

    ''' <summary>
    ''' The caption of the window.
    ''' </summary>
    Public Property TitleText As String
        Get
            ' TitleText has no storage of its own. It reads and writes Text, so a caption changed
            ' by ApplyLanguage also shows through TitleText.
            Return Me.Text
        End Get
        Set(value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the window over owner (centred on it), or alone when owner is Nothing.
    ''' </summary>
    Public Sub ShowMe(owner As Form)
        ' A disposed owner is treated the same as none, so the window is centred on the screen
        ' instead.
        If owner Is Nothing OrElse owner.IsDisposed Then
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Show()
        Else
            Me.StartPosition = FormStartPosition.CenterParent
            Me.Show(owner)
        End If
        ' Activate brings the window to the front even when it was already visible, for example on
        ' a second ShowMe.
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Hides the window, keeping it for the next ShowMe.
    ''' </summary>
    Public Sub HideMe()
        ' Unlike closing a modeless form, Hide does not dispose it, so the same instance and its
        ' control state survive for ShowMe.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Shows the texts of the window and of its controls in the display language.
    ''' </summary>
    Protected Sub ApplyLanguage()
        ' The caption is translated first, then the control tree. Calling this twice passes
        ' already translated text to TranslateData again.
        Me.Text = TranslateData(Me.Text)
        ApplyLanguage(Me.Controls)
    End Sub

    Private Shared Sub ApplyLanguage(controls As Control.ControlCollection)
        For Each ctl As Control In controls
            ' Empty texts are skipped, and so are text boxes, since TextBoxBase covers TextBox and
            ' RichTextBox and their text is content rather than a label. The recursion below still
            ' visits their children.
            If Not String.IsNullOrEmpty(ctl.Text) AndAlso Not TypeOf ctl Is TextBoxBase Then ctl.Text = TranslateData(ctl.Text)
            ApplyLanguage(ctl.Controls)
        Next
    End Sub

    Public Property Border As Boolean
        Get
            ' Reading always gives True, and any value that is set is discarded.
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property


    ''' <summary>
    ''' Binding starts at the form, but only its child controls get the handlers, not the form
    ''' itself.
    ''' </summary>
    Public Sub BindingMouseDown()
        BindMouseEvents(Me)
    End Sub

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

    Private Sub InitChildControl(ByVal control As System.Windows.Forms.Control)

    End Sub

    Private Sub OnChildMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub OnChildMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub OnChildMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)


    End Sub


    Public Property tbMaximize As Boolean = True

    Public Property tbMinimize As Boolean = True


    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        MyBase.OnResize(e)

    End Sub

    Protected Overrides Sub OnLocationChanged(ByVal e As System.EventArgs)
        MyBase.OnLocationChanged(e)
    End Sub

    Protected Overrides Sub SetPngFormBg()

    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
    End Sub

    Private Function GetDefaultBackground() As System.Drawing.Image
        Return Nothing
    End Function

    Private Function GetWin10Background() As System.Drawing.Image
        Return Nothing
    End Function


End Class
