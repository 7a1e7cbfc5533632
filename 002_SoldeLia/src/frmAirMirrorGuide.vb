' Shows a small, semi-transparent arrow window at a screen edge that mouse clicks pass through, as
' a guide during AirMirror capture. The constructor makes the window layered and click-through,
' then builds every arrow image once. BindPictures picks one of those images and sizes the form
' around it. On first display the form asks the server to bring the arrow and subscribes to
' StartCapturing (move to the left edge) and StopCapture (hide). Two FormClosing handlers share
' m_IsClosingWindow: when it is False the close is cancelled and the form only hides, and when
' True the server calls are cancelled.
Imports quameVik.Components
Imports quameVik.Android

Public Class frmAirMirrorGuide

    Private Declare Function SetWindowLong Lib "user32" Alias "SetWindowLong" (ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As UInteger) As UInteger
    Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLong" (ByVal hWnd As IntPtr, ByVal nIndex As Integer) As UInteger
    Private Declare Function SetLayeredWindowAttributes Lib "user32" Alias "SetLayeredWindowAttributes" (ByVal hWnd As IntPtr, ByVal crKey As Integer, ByVal bAlpha As Integer, ByVal dwFlags As Integer) As Integer

    Dim imgleft As Image
    Dim imgright As Image
    Dim imgup As Image
    Dim imgdown As Image
    Dim imgupright As Image
    Dim g As Graphics
    Dim m_MouseStates As MouseStates
    Dim m_renderingRect As Rectangle
    Dim m_MouseHook As AirMouseHook
    Dim m_CenterPoint As Rectangle

    Dim m_IsClosingWindow As Boolean
    Dim m_SupportedTouchDevice As Boolean

    Public Sub New()
        Me.Opacity = 1.0
        Me.DoubleBuffered = True
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.SetPenetrate()
        Me.LoadPictures()

    End Sub

    '点击穿透
    Public Sub SetPenetrate()
        Dim exstyle As UInteger
        Dim setstyle As UInteger
        ' -20 is GWL_EXSTYLE, the extended window style, read first so the existing bits are kept
        ' by the Or below.
        exstyle = GetWindowLong(Me.Handle, -20)
        ' &H80000 is WS_EX_LAYERED and &H20 is WS_EX_TRANSPARENT, so clicks reach whatever window
        ' lies underneath.
        setstyle = exstyle Or &H80000 Or &H20&
        SetWindowLong(Me.Handle, -20, setstyle)
        ' Flag 2 is LWA_ALPHA, which applies an alpha of 200 out of 255 (about 78% opaque) and
        ' ignores crKey. It only works once the layered style above is set.
        SetLayeredWindowAttributes(Me.Handle, 0, 200, 2)
    End Sub

    Private Sub LoadPictures()
        Dim uri = New Uri(C.UriBase + "guide_arrow.png")
        Dim bmp = CachedBitmapAccessor.Access(uri)
        ' The unrotated bitmap becomes imgleft and the 180-degree turn becomes imgright, with 90
        ' and 270 used for up and down.
        Dim bmpup = RotateImage(bmp, 90)
        Dim bmpdown = RotateImage(bmp, 270)
        Dim bmpright = RotateImage(bmp, 180)
        ' Half of the source size is passed here, and every image below is made at that size. For
        ' example, a 64x48 source gives 32x24 images.
        Dim bmpSmall = K.NewBitmap(bmp, bmp.Width / 2, bmp.Height / 2)
        imgleft = K.NewBitmap(bmpSmall, bmpSmall.Width, bmpSmall.Height)
        imgright = K.NewBitmap(bmpright, bmpSmall.Width, bmpSmall.Height)
        imgup = K.NewBitmap(bmpup, bmpSmall.Width, bmpSmall.Height)
        imgdown = K.NewBitmap(bmpdown, bmpSmall.Width, bmpSmall.Height)
        imgupright = K.NewBitmap(bmpup, bmpSmall.Width, bmpSmall.Height)
    End Sub
    Private Shadows Sub BindPictures(ByVal a As Image)

        ' Matching uses reference identity, so only the instances built in LoadPictures are
        ' recognised. Any other image leaves the size and background unchanged.
        If a Is imgleft Then
            ' Horizontal arrows get a strip 20 pixels wide and vertical ones a strip 20 pixels
            ' tall. The flag decides which FormClosing handler acts.
            Me.Size = New Size(20, imgleft.Height)
            Me.BackgroundImage = imgleft
            Me.m_IsClosingWindow = True
        ElseIf a Is imgright Then
            Me.Size = New Size(20, imgright.Height)
            Me.BackgroundImage = imgright
            Me.m_IsClosingWindow = True
        ElseIf a Is imgdown Then  ' Flip y
            Me.Size = New Size(imgdown.Width, 20)
            Me.BackgroundImage = imgdown
            Me.m_IsClosingWindow = False
        ElseIf a Is imgup Then  ' Flip y
            Me.Size = New Size(imgup.Width, 20)
            Me.BackgroundImage = imgup
            Me.m_IsClosingWindow = False
        ElseIf a Is imgupright Then
            Me.Size = New Size(20, imgupright.Height)
            Me.BackgroundImage = imgupright
            Me.m_IsClosingWindow = True
        End If
    End Sub

    Private Sub PictureBox1_OnPaint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        ' The flag is only set by ShowPointOnLeft and ShowPointOnRight, so the fill appears only
        ' after the form has been positioned.
        If Me.m_SupportedTouchDevice Then
            e.Graphics.Clear(Color.FromArgb(128, 99, 184))
        End If
    End Sub

    Private Sub Clicked()
        Me.g = Me.CreateGraphics()
    End Sub

    Private Sub CaptureArrow()
    End Sub

    Private Sub SwitchMouseState(ByVal mPoint As Point, ByVal state As MouseStates)
        Dim pt As System.Drawing.Point
        pt = mPoint

        ' The state used comes from m_MouseStates, not from the argument passed by the mouse
        ' handlers.
        state = m_MouseStates.GetMouseState()

        Me.ClearArrowArea()

        Dim buffer = False


        If state = MouseStates.Down Then
            buffer = True

        ElseIf state = MouseStates.Up Then
            If buffer Then
                buffer = False

            End If

        End If
    End Sub

    Private Sub PictureBox1_OnMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown
        Call SwitchMouseState(e.Location, MouseStates.Down)
    End Sub
    Private Sub PictureBox1_OnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseUp
        Call SwitchMouseState(e.Location, MouseStates.Up) 'mark 下面
    End Sub

    Private Sub frmAirMirrorGuide_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
    End Sub

    Public Sub BringArrow()
        Server.AirMirror.BringArrow()
    End Sub

    Private Sub frmAirMirrorGuide_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        Me.BringArrow()

        ' Shown fires only on first display, so hiding and showing again does not add duplicate
        ' handlers.
        AddHandler Server.AirMirror.StartCapturing, AddressOf MoveGuide
        AddHandler Server.AirMirror.StopCapture, AddressOf HideArrow

    End Sub

    Public Sub MoveGuide()
        Me.ShowPointOnLeft()
    End Sub

    Public Sub HideArrow()
        Me.Hide()
    End Sub

    Private Shadows Sub ClearArrowArea()
        ' g stays Nothing until Clicked calls CreateGraphics, and until then nothing is cleared.
        If g Is Nothing Then
            Exit Sub
        End If
        Dim r = Me.ClientRectangle
        Dim brush = New SolidBrush(Color.Transparent)
        g.FillRectangle(brush, r)
    End Sub

    Private Sub frmAirMirrorGuide_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Both FormClosing handlers run for the same close. This one cancels the server calls only
        ' for windows that will really close.
        If m_IsClosingWindow Then
            Server.AirMirror.CancelStartCapture()
            Server.AirMirror.CancelStopCapture()
            Server.AirMirror.CancelBringArrow()
        End If
    End Sub

    Private Sub tmrRelayout_Tick(sender As Object, e As EventArgs)
    End Sub

    Public Sub ShowPointOnRight()
        Me.StartPosition = FormStartPosition.Manual
        Me.BindPictures(imgleft)
        ' The form is centred vertically in the working area. For example, a height of 1040 and a
        ' form 60 tall gives Top 490, and a width of 1920 gives Left 1900.
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
        Me.m_SupportedTouchDevice = True
    End Sub

    Public Sub ShowPointOnLeft()
        ' arrow如果指向边缘，位置是不自己定的。
        Me.StartPosition = FormStartPosition.Manual
        Me.BindPictures(imgupright)
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        ' The form is pinned to the left edge at the same vertical centre used by
        ' ShowPointOnRight.
        Me.Left = 0

        Me.m_SupportedTouchDevice = True
    End Sub

    Private Sub HoldOnMouseMove(sender As Object, e As EventArgs)
    End Sub

    Private Sub MyMouseHook_MouseDown(sender As Object, e As MouseEventWithAction)
        ' Listening starts on a hooked mouse press only while no capture is running.
        If Not Server.AirMirror.IsCapturing Then
            AppServer.Listen()
        End If
    End Sub

    Private Sub frmAirMirrorGuide_FormClosing1(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not m_IsClosingWindow Then ' 这个窗体只进行隐藏，不进行回收销毁
            ' Cancelling keeps the form and its event subscriptions alive for reuse, and hiding
            ' stands in for closing.
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
