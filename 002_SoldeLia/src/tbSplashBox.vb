' A borderless, rounded-corner form that shows a one-line message beside a success or warning
' image and starts the tmrClose timer. The three private constructors follow the same steps: they
' measure the message, size the form to the text width plus 70 by 42 pixels, clip it to a rounded
' region, start the timer and load the image. They differ only in placement: at a point or the
' lower centre of the work area, centred over a parent form, or within a given rectangle. Because
' the constructors are private, instances can only be created inside this class, for example from
' the shared ShowMessage overloads.
Imports System.Drawing.Drawing2D
Imports quameVik.Components
Imports System.Runtime.InteropServices

Public Class tbSplashBox
    Inherits quameVik.Components.tbBaseGuiForm

    Dim m_bCroped As Boolean
    Dim mptCroped As Point

    Private Sub InitSplash(ByVal message As String, ByVal splashTime As Integer, ByVal isOk As Boolean)
    End Sub

    Private Sub InitSplash(ByVal message As String, ByVal splashTime As Integer, ByVal isOk As Boolean, ByVal rctBound As Rectangle)
    End Sub

    Private Sub New(ByVal message As String, ByVal pos As Point, Optional ByVal splashTime As Integer = 3, Optional ByVal isOk As Boolean = True)
        InitializeComponent()

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.BackColor = Color.White
        Me.Opacity = 1
        ' The measurement uses the label's designer font, because the Microsoft YaHei UI font is
        ' assigned further down; for text measuring 200 pixels the form becomes 270 wide.
        Dim optimalLength As Size = TextRenderer.MeasureText(" " + message + " ", lblMessage.Font)
        Me.Width = optimalLength.Width + 70
        Me.Height = 42
        ' Nothing here means the default Point, so an explicit Point(0, 0) also takes this branch
        ' and is never used as a real position.
        If pos = Nothing Then
            Me.TopMost = True
            Me.Left = CInt((ScreenHelper.VSDeskWorkArea.Width - Me.Width) / 2)
            ' With a work area 1040 high and Config.F equal to 1, Top is 1040 - 42 - 300 = 698.
            Me.Top = CInt((ScreenHelper.VSDeskWorkArea.Height - Me.Height) - 300 * Config.F)
        Else
            Me.Left = pos.X
            Me.Top = pos.Y
        End If
        lblMessage.ForeColor = System.Drawing.SystemColors.ControlText
        lblMessage.Left = Me.picSuccess.Left + Me.picSuccess.Width
        lblMessage.Text = message
        lblMessage.Font = New Font("Microsoft YaHei UI", 10)
        lblMessage.TextAlign = ContentAlignment.MiddleCenter
        ' The region spans Width + 3 by Height + 3 with 10-pixel corner ellipses, so anything
        ' outside the rounded rectangle is neither drawn nor clickable.
        Me.Region = Region.FromHrgn(Win32.CreateRoundRectRgn(0, 0, Me.Width + 3, Me.Height + 3, 10, 10))

        'Splash time
        tmrClose.Interval = splashTime * 1000
        tmrClose.Start()

        Dim img = "splash_worn"
        If isOk Then
            img = "splash_ok"
        End If
        ' The resource name becomes img_dsts_splash_ok or img_dsts_splash_worn; GetObject returns
        ' Nothing when no such resource exists, which leaves the picture empty.
        picSuccess.Image = My.Resources.ResourceManager.GetObject($"img_dsts_{img}")
    End Sub
    Private Sub New(ByVal message As String, ByVal parentdlg As Form, Optional ByVal splashTime As Integer = 3, Optional ByVal isOk As Boolean = True)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Dim optimalLength As Size = TextRenderer.MeasureText(" " + message + " ", lblMessage.Font)
        Me.Width = optimalLength.Width + 70

        Me.Height = 42
        Dim titlebarHeight As Integer = 0
        ' Only Sizable and Fixed3D parents get this adjustment, and it uses the system border
        ' width rather than a caption height.
        If (parentdlg.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable) Or (parentdlg.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D) Then
            titlebarHeight = SystemInformation.BorderSize.Width
        End If

        ' Centres the splash horizontally on the parent: with Left 100, Width 800 and a 270-wide
        ' splash, Left is 100 + 400 - 135 = 365; the Double result is rounded when converted to
        ' Integer.
        Me.Left = parentdlg.Left + parentdlg.Width / 2 - Me.Width / 2
        Me.Top = parentdlg.Top + parentdlg.DesktopBounds.Height / 2 - Me.Height / 2 - (titlebarHeight / 2)
        Me.BackColor = Color.White
        Me.Opacity = 1
        lblMessage.ForeColor = System.Drawing.SystemColors.ControlText
        lblMessage.Left = Me.picSuccess.Left + Me.picSuccess.Width
        lblMessage.Text = message
        lblMessage.Font = New Font("Microsoft YaHei UI", 10)
        lblMessage.TextAlign = ContentAlignment.MiddleCenter
        Me.Region = Region.FromHrgn(Win32.CreateRoundRectRgn(0, 0, Me.Width + 3, Me.Height + 3, 10, 10))
        'Splash time
        tmrClose.Interval = splashTime * 1000
        tmrClose.Start()

        Dim img = "splash_worn"
        If isOk Then
            img = "splash_ok"
        End If
        picSuccess.Image = My.Resources.ResourceManager.GetObject($"img_dsts_{img}")

    End Sub
    Private Sub New(ByVal message As String, ByVal parentdlg As Form, ByVal splashTime As Integer, ByVal isOk As Boolean, ByVal rctBound As Rectangle)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        lblMessage.Text = message
        Dim optimalLength As Size = TextRenderer.MeasureText(" " + message + " ", lblMessage.Font)
        lblMessage.Font = New Font("Microsoft YaHei UI", 10)
        lblMessage.TextAlign = ContentAlignment.MiddleCenter
        ' Left is computed from optimalLength before Width is set, using the same text width plus
        ' 70, so the centring on rctBound matches the width assigned below.
        Me.Left = rctBound.X + rctBound.Width / 2 - (optimalLength.Width + 70) / 2
        ' The top edge sits 300 * Config.F above the rectangle's bottom edge; for Y 100, Height
        ' 700 and Config.F of 1, Top is 500.
        Me.Top = rctBound.Y + rctBound.Height - 300 * Config.F

        Me.Width = optimalLength.Width + 70

        Me.Height = 42
        Me.BackColor = Color.White
        Me.Opacity = 1
        lblMessage.ForeColor = System.Drawing.SystemColors.ControlText
        lblMessage.Left = Me.picSuccess.Left + Me.picSuccess.Width

        Me.Region = Region.FromHrgn(Win32.CreateRoundRectRgn(0, 0, Me.Width + 3, Me.Height + 3, 10, 10))
        'Splash time
        tmrClose.Interval = splashTime * 1000
        tmrClose.Start()
        Dim img = "splash_worn"
        If isOk Then
            img = "splash_ok"
        End If
        picSuccess.Image = My.Resources.ResourceManager.GetObject($"img_dsts_{img}")
    End Sub
    Private Sub Login_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
    Private Sub Login_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ShowDialog(Optional ByVal startposition As FormStartPosition = System.Windows.Forms.FormStartPosition.CenterParent)
    End Sub
    ''' <summary>
    ''' These defaults, one second and isOk False, differ from the constructors' defaults of three
    ''' seconds and True.
    ''' </summary>
    Public Shared Sub ShowMessage(ByVal message As String, ByVal parentdlg As Form, Optional ByVal splashTime As Integer = 1, Optional ByVal isOk As Boolean = False)
    End Sub
    Public Shared Sub ShowMessage(ByVal message As String, ByVal parentdlg As Form, ByVal splashTime As Integer, ByVal isOk As Boolean, ByVal rctBound As Rectangle)
    End Sub


    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
    End Sub

    Private Sub tbSplashBox_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

End Class
