' Shows a mirrored phone screen and turns what the user does on it into events for the host. Each
' frame passed to RefreshImage is scaled to fit the control above the function bar. The ratio
' between frame and picture is kept, so left-button presses, drags and releases on the picture are
' raised as mouse events in frame pixels, and keys typed into a hidden text box are raised as key
' events. The function bar's buttons and the picture's menu only raise click events, leaving the
' work to the host. BeginAnnotation freezes the latest frame and switches the mouse to drawing
' shapes, freehand lines and text over it; Done raises the annotated picture and Discard drops it,
' and both return to live frames.
Imports System.Drawing.Drawing2D
Imports quameVik.Android
Imports quameVik.CoreModule
Imports ZBobb

Public Class ucAirMirrorControl
    Inherits System.Windows.Forms.UserControl

    Public Const HeightTip As Integer = 24
    Public Const HeightToolBar As Integer = 0
    Public Const WidthToolBar As Integer = 0
    Public Const HeightTitleBar As Integer = 30
    ''' <summary>
    ''' Width of each function-bar button, and of each annotation-bar control that is not a tbButton
    ''' (those get 50 pixels).
    ''' </summary>
    Public Const WidthToolBarNew As Integer = 46
    ''' <summary>
    ''' Height of both the function bar and the annotation bar, and of every control placed in them.
    ''' </summary>
    Public Const HeightTitleBarNew As Integer = 30

    Public mIsAddon As Boolean

    Private mScreen As Screen
    Private mScale As Double
    Private mScreenBounds As Rectangle
    Private mIsInline As Boolean
    Private mThirdlyIsTaskList As Boolean
    Private mIsFull As Boolean
    Private mZoom As Double
    Private mIsLoaded As Boolean
    Private mLastSize As Size
    Private mTipPaused As IAirMirrorTip
    Private mTipAuth As IAirMirrorTip
    Private mTipAddon As IAirMirrorTip
    Private mAnnotationButtons As List(Of quameVik.Components.tbRadioButton)
    Private WithEvents mSOSParent As Form
    Private mSizeMax As Size
    Private mIsMaxSize As Boolean
    Private mToolBarWidth As Integer
    Private mIsDpiRotate As Boolean
    Private mIsVnc As Boolean

    Private Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function BitBlt Lib "Gdi32.dll" (ByVal hDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer

    ''' <summary>
    ''' Sizes the screen picture to drawSize, centred in the space above the function bar; the
    ''' scales turn a point on the picture into a pixel of the frame.
    ''' </summary>
    Public Sub SetDrawSize(ByVal drawSize As Size)
        mDrawSize = drawSize
        ' The annotation bar, when shown, pushes the picture down by its height.
        Dim intTop As Integer = If(pnlAnnotation.Visible, pnlAnnotation.Height, 0)
        Dim intHeight As Integer = Me.ClientSize.Height - intTop - If(pnlFunction.Visible, pnlFunction.Height, 0)
        ' Example: a 600x700 client with a 30-pixel function bar and a 377x670 picture gives a
        ' left of (600-377)\2 = 111 and a top of 0.
        pbScreenImage.Bounds = New Rectangle((Me.ClientSize.Width - drawSize.Width) \ 2, intTop + (intHeight - drawSize.Height) \ 2, drawSize.Width, drawSize.Height)
        ' Skipped until a frame has arrived, or when the size is empty, either of which would
        ' divide by zero.
        If mImageSize.Width > 0 AndAlso drawSize.Width > 0 Then
            mScaleX = mImageSize.Width / drawSize.Width
            mScaleY = mImageSize.Height / drawSize.Height
        End If
        ' Raised on every call, even when the size is the same as before.
        RaiseEvent RefreshSize(Me, New AirEventArgs(Of Size)(drawSize))
    End Sub
    Public Event RefreshSize As EventHandler(Of AirEventArgs(Of Size))

    Public Event ScreenshotClick As EventHandler
    Public Event SaveAsClick As EventHandler
    Public Event OpenFolder As EventHandler
    Public Event SaveToClip As EventHandler
    Public Event TranscribeClick As EventHandler
    Public Event BackClick As EventHandler
    Public Event HomeClick As EventHandler
    Public Event MenuClick As EventHandler
    Public Event TaskListClick As EventHandler
    Public Event InputClick As EventHandler

    Public Event SwitchDefinition As EventHandler
    Public Event FullClick As EventHandler
    Public Event FormKeyDown As EventHandler(Of KeyEventArgs)
    Public Event FormKeyUp As EventHandler(Of KeyEventArgs)
    Public Event FormKeyPress As EventHandler(Of KeyPressEventArgs)

    Public Event ScreenImageMouseDown As EventHandler(Of MouseEventArgs)
    Public Event ScreenImageMouseMove As EventHandler(Of MouseEventArgs)
    Public Event ScreenImageMouseUp As EventHandler(Of MouseEventArgs)
    Public Event ScreenImageMouseWheel As EventHandler(Of MouseEventArgs)

    Public Event ScreenImageMouseLeave As EventHandler

    Public Event AmendRotate As EventHandler

    Public Event StartAnnotation As EventHandler
    Public Event ShowQuality As EventHandler
    Public Event ListeningClick As EventHandler

    Public Event OpenVideo As EventHandler
    Public Event OpenPrintScreenClick As EventHandler

    Public Event AnnotationFinished As EventHandler(Of AirEventArgs(Of Image))
    Public Event AnnotationCanceled As EventHandler

    Public Event WidthChanged As EventHandler(Of AirEventArgs(Of Integer))
    Public Event SendRemoteSupportGesture As EventHandler(Of RemoteSupportGestureEventArgs)
    Public Event OnSendControlLog As frmFullScreenAirMirrorControl.OnSendControlLogDelegate

    ''' <summary>
    ''' Lets other code raise OnSendControlLog through this control.
    ''' </summary>
    Public Sub SendControlLog(code As AirErrorCode, ByVal lngUseTime As Long)
        RaiseEvent OnSendControlLog(code, lngUseTime)
    End Sub

    Public Event OnSetCursorClip As EventHandler(Of AirEventArgs(Of Boolean))

    Public Event OnStartControl As EventHandler

    Public Event TopDown As EventHandler
    Public Event BottomUp As EventHandler

    Private mIsAnnotating As Boolean

    ''' <summary>
    ''' True from the moment a frame arrives until it has been drawn; it stays True when the frame
    ''' is held back by annotation or is Nothing.
    ''' </summary>
    Public mIsRefresh As Boolean

    ''' <summary>
    ''' The latest frame received, kept even while annotating, so that BeginAnnotation freezes it
    ''' and EndAnnotation shows it.
    ''' </summary>
    Public mImgRefresh As Image

    ''' <summary>
    ''' Colour and width given to each new element; a change in the pen window builds a new pen, and
    ''' elements already made keep the values they were built with.
    ''' </summary>
    Private mPen As Pen
    Public ClipSendRecv As Control

    ''' <summary>
    ''' Frame pixels per picture pixel on each axis, set by SetDrawSize; both stay 0 until a frame
    ''' has been sized, so points sent before then map to 0,0.
    ''' </summary>
    Private mScaleX As Double
    Private mScaleY As Double
    ''' <summary>
    ''' Pixel size of the last frame drawn; a width of 0 means none yet, which stops the fit and the
    ''' scales from dividing by it.
    ''' </summary>
    Private mImageSize As Size
    ''' <summary>
    ''' Size of the picture on screen; annotation elements and the annotated result use this size,
    ''' not the frame's.
    ''' </summary>
    Private mDrawSize As Size
    ''' <summary>
    ''' Set only by a left press on the picture, so moves and releases without one are ignored.
    ''' </summary>
    Private mIsMouseDown As Boolean
    Private mIsLongPress As Boolean
    Private mMouseDownPoint As Point
    Private mMouseMovePoint As Point
    Private mMouseUpPoint As Point
    Private mDownSize As Size
    Private mMouseDownTime As DateTime
    Private mTextLocation As Point
    Private mTextSize As Size
    Private mStartPoint As Point
    Private mIsDrawing As Boolean
    Private mAnnotationImage As Image
    Private mAnnotationBackground As Image
    Private mAnnotationBounds As Rectangle
    Private mDrawBounds As Rectangle
    Private mIsTextInput As Boolean
    Private mLastPoint As Point
    ''' <summary>
    ''' Finished annotation elements in drawing order; Undo removes from the end.
    ''' </summary>
    Private mAnnotationElements As List(Of IAnnotationElement)
    ''' <summary>
    ''' Freehand path of the current pen stroke, started on each left press with the pen tool and
    ''' extended segment by segment by NewElement.
    ''' </summary>
    Private mGraphicsPath As GraphicsPath
    ''' <summary>
    ''' The shape being dragged, rebuilt on each move and cleared on release once the finished
    ''' element is added.
    ''' </summary>
    Private mCurrentElement As IAnnotationElement
    Private mMouseType As RemoteSupportMouseType
    ''' <summary>
    ''' Text entry for the text tool; it sits inside the picture, so its bounds share the mouse's
    ''' coordinates.
    ''' </summary>
    Private WithEvents mTextBox As AlphaBlendTextBox
    Private WithEvents mColorSetting As frmColorAndWidthSetting
    Private mCursorImage As Image
    Private mIsCursorVisible As Boolean
    Private mLoadingImages As List(Of Image)
    ''' <summary>
    ''' Banner made by ShowTip, reused until it is disposed.
    ''' </summary>
    Private mTipControl As Control
    Private mFocusControl As Control
    Public mCursorClip As Rectangle
    Protected mLastPostion As Point
    Protected mLastPostionTime As DateTime
    Private mReleaseCursorCount As Integer
    Private mIsReleaseTipShown As Boolean


    Public Sub RefreshImage(ByVal imNewScreenImage As Image)

        ' Stored first, so the newest frame is kept even when it isn't drawn below.
        Me.mImgRefresh = imNewScreenImage
        Me.mIsRefresh = True
        ' While annotating, the picture stays on the frame the annotation started from.
        If mIsAnnotating OrElse imNewScreenImage Is Nothing Then Return
        mImageSize = imNewScreenImage.Size
        ' The fit runs before the scaled copy is made, so the copy has the current picture size.
        UpdateViewState(True)
        Dim old As Image = pbScreenImage.Image
        ' The picture holds its own scaled copy and the previous one is disposed; this method
        ' doesn't dispose the caller's frame.
        pbScreenImage.Image = New Bitmap(imNewScreenImage, mDrawSize)
        If old IsNot Nothing Then old.Dispose()
        ' Cleared only once the frame is on screen.
        Me.mIsRefresh = False
    End Sub

    ''' <summary>
    ''' While recording, screenshots and a second recording are off.
    ''' </summary>
    Public Sub UserTranscribe(ByVal blnUserTranscribe As Boolean)
        btnScreenshot.Enabled = Not blnUserTranscribe
        btnVideo.Tag = blnUserTranscribe
    End Sub

    Public Sub EnabledTranscribe(ByVal blnEnabled As Boolean)
        btnVideo.Enabled = blnEnabled
    End Sub

    Public Sub UserAirInput(ByVal blnUseAirIme As Boolean)
        Me.btnInput.Enabled = blnUseAirIme
    End Sub

    Public Sub CanInput(ByVal blnCanInput As Boolean)
        Me.txtInputBox.Enabled = blnCanInput
    End Sub

    Public Sub ForbidHandle(ByVal blnForbidHandle As Boolean)
        Me.pbScreenImage.ForbidHandle = blnForbidHandle
    End Sub

    Private mViewType As ucViewType

    Private Sub SetViewType(ByVal blnVNC As Boolean)

        If blnVNC Then
            Me.mViewType = ucViewType.VNC
        Else
            Me.mViewType = ucViewType.TcpServer
        End If
    End Sub

    ''' <summary>
    ''' Fits the frame into the control, keeping its proportions.
    ''' </summary>
    Private Sub UpdateViewState(ByVal blnValue As Boolean)
        ' Every call in this class passes True; without a frame there is no ratio to compute.
        If Not blnValue OrElse mImageSize.Width = 0 Then Return
        Dim intHeight As Integer = Me.ClientSize.Height - If(pnlAnnotation.Visible, pnlAnnotation.Height, 0) - If(pnlFunction.Visible, pnlFunction.Height, 0)
        ' The smaller ratio wins so the whole frame fits. Example: a 1080x1920 frame in a 600x700
        ' client with a 30-pixel function bar leaves 670 pixels of height; the ratios are 0.556
        ' and 0.349, so the zoom is 0.349 and the picture is 377x670.
        mZoom = Math.Min(Me.ClientSize.Width / mImageSize.Width, intHeight / mImageSize.Height)
        ' A client with no room left gives 0 or less, and the old size is then kept.
        If mZoom <= 0 Then Return
        ' Max keeps each side at least 1 pixel for very small zooms.
        Dim sizeDraw As New Size(Math.Max(1, CInt(mImageSize.Width * mZoom)), Math.Max(1, CInt(mImageSize.Height * mZoom)))
        ' SetDrawSize, and with it the RefreshSize event, runs only when the size would change.
        If sizeDraw <> mDrawSize OrElse pbScreenImage.Size <> sizeDraw Then SetDrawSize(sizeDraw)
    End Sub

    ''' <summary>
    ''' Shows the quality the mirror now runs at; the next frames come at that quality.
    ''' </summary>
    Public Sub ChangeQuality(ByVal quality As ScreenshotDefinition)
        ' The button's tag takes the quality before the host is told.
        Definition(quality)
        RaiseEvent SwitchDefinition(Me, New ScreenshotDefinitionEventArgs(quality))
    End Sub

    Public Sub Definition(ByVal quality As ScreenshotDefinition)
        btnQuality.Tag = quality
    End Sub

    Private Sub ucAirMirrorControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The lists and the pen are made here, before any mouse or annotation handler can use
        ' them.
        mAnnotationElements = New List(Of IAnnotationElement)
        mAnnotationButtons = New List(Of quameVik.Components.tbRadioButton) From {rdbRectangle, rdbCircle, rdbArrow, rdbPen, rdbText}
        mPen = New Pen(Color.Red, 3)
        Me.BackColor = Color.Black
        ' The function bar under the screen: screenshot, input, back, home, recent apps, video,
        ' quality, full screen, from left to right.
        Me.Controls.Add(pnlFunction)
        pnlFunction.Dock = DockStyle.Bottom
        pnlFunction.Height = HeightTitleBarNew
        pnlFunction.BackColor = Color.FromArgb(40, 40, 40)
        pnlFunction.ForeColor = Color.White
        Dim intLeft As Integer = 0
        ' Each button is placed right after the previous one, so the order of this array is the
        ' order on screen.
        For Each btn As Control In New Control() {btnScreenshot, btnInput, btnBack, btnHome, btnTask, btnVideo, btnQuality, btnFull}
            pnlFunction.Controls.Add(btn)
            btn.Bounds = New Rectangle(intLeft, 0, WidthToolBarNew, HeightTitleBarNew)
            btn.Visible = True
            intLeft += WidthToolBarNew
        Next
        pnlFunction.Visible = True
        ' The annotation bar over the screen, shown while a screenshot is annotated.
        Me.Controls.Add(pnlAnnotation)
        pnlAnnotation.Dock = DockStyle.Top
        pnlAnnotation.Height = HeightTitleBarNew
        intLeft = 0
        For Each ctl As Control In New Control() {rdbRectangle, rdbCircle, rdbArrow, rdbPen, rdbText, btnUndo, btnDiscard, btnDone}
            pnlAnnotation.Controls.Add(ctl)
            ' The tbButton controls take 50 pixels and the other tools 46; each is placed after
            ' the previous one's width.
            ctl.Bounds = New Rectangle(intLeft, 0, If(TypeOf ctl Is quameVik.Components.tbButton, 50, WidthToolBarNew), HeightTitleBarNew)
            ctl.Visible = True
            intLeft += ctl.Width
        Next
        ' Hidden until BeginAnnotation.
        pnlAnnotation.Visible = False
        ' The designer's gesture and listening buttons have no use on this control: hidden, they no
        ' longer cover the annotation bar's tools.
        btnGesture.Visible = False
        btnListening.Visible = False
        For Each btn As quameVik.Components.tbButton In New quameVik.Components.tbButton() {btnUndo, btnDiscard, btnDone}
            ' Button captions and menu items are passed through TranslateData.
            btn.DrawText = TranslateData(btn.DrawText)
        Next
        For Each item As ToolStripItem In cmsSaveAS.Items
            item.Text = TranslateData(item.Text)
        Next
        ' The key box sits above the control's top edge, out of sight, yet it can hold focus and
        ' so catch the keys meant for the phone.
        txtInputBox.Bounds = New Rectangle(0, -40, 10, 20)
        mTextBox = New AlphaBlendTextBox() With {.Visible = False, .BorderStyle = BorderStyle.FixedSingle}
        pbScreenImage.Controls.Add(mTextBox)
        ' Set last, so Resize ignores any sizing done before the bars are in place.
        mIsLoaded = True
    End Sub

    Private Sub ucAirMirrorControl_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If mIsLoaded Then UpdateViewState(True)
    End Sub

#Region "Function bar"
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        RaiseEvent BackClick(Me, e)
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        RaiseEvent HomeClick(Me, e)
    End Sub

    Private Sub btnTask_Click(sender As Object, e As EventArgs) Handles btnTask.Click
        RaiseEvent TaskListClick(Me, e)
    End Sub

    Private Sub btnMenu_Click(sender As Object, e As EventArgs) Handles btnMenu.Click
        RaiseEvent MenuClick(Me, e)
    End Sub

    Private Sub btnInput_Click(sender As Object, e As EventArgs) Handles btnInput.Click
        RaiseEvent InputClick(Me, e)
    End Sub

    Private Sub btnScreenshot_Click(sender As Object, e As EventArgs) Handles btnScreenshot.Click
        RaiseEvent ScreenshotClick(Me, e)
    End Sub

    Private Sub btnVideo_Click(sender As Object, e As EventArgs) Handles btnVideo.Click
        RaiseEvent TranscribeClick(Me, e)
    End Sub

    Private Sub btnQuality_Click(sender As Object, e As EventArgs) Handles btnQuality.Click
        RaiseEvent ShowQuality(Me, e)
    End Sub

    Private Sub btnFull_Click(sender As Object, e As EventArgs) Handles btnFull.Click
        RaiseEvent FullClick(Me, e)
    End Sub

    Private Sub btnRotate_Click(sender As Object, e As EventArgs) Handles btnRotate.Click
        RaiseEvent AmendRotate(Me, e)
    End Sub

    Private Sub smiSaveAs_Click(sender As Object, e As EventArgs) Handles smiSaveAs.Click
        RaiseEvent SaveAsClick(Me, e)
    End Sub

    Private Sub smiOpenFolder_Click(sender As Object, e As EventArgs) Handles smiOpenFolder.Click
        RaiseEvent OpenFolder(Me, e)
    End Sub

    Private Sub smiSaveToClip_Click(sender As Object, e As EventArgs) Handles smiSaveToClip.Click
        RaiseEvent SaveToClip(Me, e)
    End Sub
#End Region

#Region "Screen input"
    ''' <summary>
    ''' The point of the picture as a pixel of the frame.
    ''' </summary>
    Private Function ToFrameArgs(e As MouseEventArgs) As MouseEventArgs
        ' CInt rounds to the nearest whole number. Example: with scales of 1080/377 = 2.865 and
        ' 1920/670 = 2.866, a press at (100, 200) becomes (286, 573); button, clicks and delta
        ' pass through unchanged.
        Return New MouseEventArgs(e.Button, e.Clicks, CInt(e.X * mScaleX), CInt(e.Y * mScaleY), e.Delta)
    End Function

    Private Sub pbScreenImage_MouseDown(sender As Object, e As MouseEventArgs) Handles pbScreenImage.MouseDown
        ' The right button opens the picture's menu (save as, open folder); only the left one
        ' touches the phone or draws.
        If e.Button <> MouseButtons.Left Then Return
        mIsMouseDown = True
        mMouseDownPoint = e.Location
        If mIsAnnotating Then
            ' A new press closes any open text box, adding its text, and hides the pen window.
            CommitText()
            mColorSetting?.Hide()
            If rdbPen.Checked Then
                ' Each pen stroke starts a fresh path at the press point.
                mGraphicsPath = New GraphicsPath()
                mLastPoint = e.Location
            End If
            Return
        End If
        RaiseEvent ScreenImageMouseDown(Me, ToFrameArgs(e))
    End Sub

    Private Sub pbScreenImage_MouseMove(sender As Object, e As MouseEventArgs) Handles pbScreenImage.MouseMove
        ' Without a left press no move is sent, so hovering sends nothing to the phone.
        If Not mIsMouseDown Then Return
        If mIsAnnotating Then
            ' The shape is rebuilt from the press point to the pointer on each move; with the text
            ' tool NewElement gives Nothing and nothing extra is drawn.
            mCurrentElement = NewElement(mMouseDownPoint, e.Location)
            RedrawAnnotation()
            Return
        End If
        RaiseEvent ScreenImageMouseMove(Me, ToFrameArgs(e))
    End Sub

    Private Sub pbScreenImage_MouseUp(sender As Object, e As MouseEventArgs) Handles pbScreenImage.MouseUp
        If Not mIsMouseDown Then Return
        mIsMouseDown = False
        If mIsAnnotating Then
            ' With the text tool, a release opens a 160x24 box at that point; its text is added on
            ' Enter, on the next press or on Done.
            If rdbText.Checked Then
                mTextLocation = e.Location
                mTextBox.Bounds = New Rectangle(e.Location, New Size(160, 24))
                mTextBox.Text = String.Empty
                mTextBox.Visible = True
                mTextBox.Focus()
                Return
            End If
            ' The shape is built once more from press to release and kept; a click without a move
            ' gives a rectangle or ellipse of size 0.
            Dim element = NewElement(mMouseDownPoint, e.Location)
            mCurrentElement = Nothing
            If element IsNot Nothing Then mAnnotationElements.Add(element)
            RedrawAnnotation()
            Return
        End If
        RaiseEvent ScreenImageMouseUp(Me, ToFrameArgs(e))
        ' Focus goes back to the hidden key box, so typing reaches the phone after a click.
        txtInputBox.Focus()
    End Sub

    Private Sub txtInputBox_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInputBox.KeyDown
        RaiseEvent FormKeyDown(Me, e)
    End Sub

    Private Sub txtInputBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtInputBox.KeyPress
        RaiseEvent FormKeyPress(Me, e)
        ' Marked handled so the characters aren't added to the hidden box; the host gets them
        ' through FormKeyPress.
        e.Handled = True
    End Sub
#End Region

    ''' <summary>
    ''' A banner over the top of the screen (a saved screenshot or video); a click hides it.
    ''' </summary>
    Public Sub ShowTip(strText As String)
        Dim tip As ucAirMirrorTipOnScreen = TryCast(mTipControl, ucAirMirrorTipOnScreen)
        ' A tip that was closed and disposed is replaced by a new one; otherwise the same banner
        ' gets the new text.
        If tip Is Nothing OrElse tip.IsTipDisposed Then
            tip = New ucAirMirrorTipOnScreen()
            mTipControl = tip
            Me.Controls.Add(tip)
            tip.TipDock = DockStyle.Top
        End If
        tip.SetText(strText)
        tip.TipVisible = True
        tip.BringTipToFront()
    End Sub

#Region "Annotation"
    ''' <summary>
    ''' Freezes the current frame and shows the annotation tools over it.
    ''' </summary>
    Public Sub BeginAnnotation()
        ' Needs a frame to have arrived.
        If mImgRefresh Is Nothing Then Return
        ' The background is a copy, so frames arriving later don't change it.
        mAnnotationBackground = New Bitmap(mImgRefresh)
        mAnnotationElements.Clear()
        ' Set before the bar is shown and the view is refit, so RefreshImage stops drawing new
        ' frames over the annotation.
        mIsAnnotating = True
        pnlAnnotation.Visible = True
        rdbRectangle.Checked = True
        ' With the annotation bar now visible, the picture is refit to the smaller height before
        ' the background is drawn at that size.
        UpdateViewState(True)
        RedrawAnnotation()
        RaiseEvent StartAnnotation(Me, EventArgs.Empty)
    End Sub

    Private Function NewElement(ptStart As Point, ptEnd As Point) As IAnnotationElement
        ' Rectangle and circle use the box between the two points whichever way the drag went:
        ' from (50,80) to (20,30) gives x 20, y 30, width 30, height 50.
        Dim rect As New Rectangle(Math.Min(ptStart.X, ptEnd.X), Math.Min(ptStart.Y, ptEnd.Y), Math.Abs(ptEnd.X - ptStart.X), Math.Abs(ptEnd.Y - ptStart.Y))
        If rdbRectangle.Checked Then Return New RectangleElement(rect, mPen.Color, CInt(mPen.Width))
        If rdbCircle.Checked Then Return New CircleElement(rect, mPen.Color, CInt(mPen.Width))
        ' The arrow keeps the drag's direction, so its width and height may be negative: the same
        ' drag gives (50, 80, -30, -50).
        If rdbArrow.Checked Then Return New ArrowElement(New Rectangle(ptStart.X, ptStart.Y, ptEnd.X - ptStart.X, ptEnd.Y - ptStart.Y), mPen.Color, CInt(mPen.Width))
        If rdbPen.Checked AndAlso mGraphicsPath IsNot Nothing Then
            ' Adds the segment since the last point to the stroke's path, so the stroke grows with
            ' each call.
            mGraphicsPath.AddLine(mLastPoint, ptEnd)
            mLastPoint = ptEnd
            Return New PathElement(mGraphicsPath, mPen.Color, CInt(mPen.Width))
        End If
        ' The text tool, or the pen without a started stroke, gives Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' A click on a tool opens the colour and width of the pen under it (the text tool has no width).
    ''' </summary>
    Private Sub rdbTool_MouseClick(sender As Object, e As MouseEventArgs) Handles rdbRectangle.MouseClick, rdbCircle.MouseClick, rdbArrow.MouseClick, rdbPen.MouseClick, rdbText.MouseClick
        ' One window is reused until it is disposed.
        If mColorSetting Is Nothing OrElse mColorSetting.IsDisposed Then
            mColorSetting = New frmColorAndWidthSetting() With {.StartPosition = FormStartPosition.Manual}
        End If
        Dim tool As Control = CType(sender, Control)
        mColorSetting.WidthType = If(sender Is rdbText, SettingType.None, SettingType.BrushSetting)
        ' Placed right under the tool that was clicked, in screen coordinates.
        mColorSetting.Location = tool.PointToScreen(New Point(0, tool.Height))
        mColorSetting.Show(Me.FindForm())
    End Sub

    Private Sub mColorSetting_SettingChanged(sender As Object, e As EventArgs) Handles mColorSetting.SettingChanged
        Dim clr As Color = mColorSetting.AnnotationColor
        ' An empty colour keeps the old colour, and a width of 0 or less keeps the old width.
        mPen = New Pen(If(clr.IsEmpty, mPen.Color, clr), If(mColorSetting.AnnotationWidth > 0, mColorSetting.AnnotationWidth, mPen.Width))
    End Sub

    Private Sub mTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles mTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            CommitText()
            ' SuppressKeyPress stops Enter from going on as a key press.
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub CommitText()
        ' Returns when no text box is open, so the press, Enter and Done handlers can all call it
        ' without effect.
        If mTextBox Is Nothing OrElse Not mTextBox.Visible Then Return
        mTextBox.Visible = False
        If mTextBox.Text.Length > 0 Then
            ' The size picked in the pen window, or the first size (13) where it was never opened.
            Dim sngSize As Single = If(mColorSetting Is Nothing, 13, mColorSetting.AnnotationFontSize)
            ' The measured size of the bold Tahoma text sets the element's box, placed at the
            ' release point.
            mTextSize = TextRenderer.MeasureText(mTextBox.Text, New Font("Tahoma", sngSize, FontStyle.Bold))
            mAnnotationElements.Add(New TextElement(mTextBox.Text, New Rectangle(mTextLocation, mTextSize), mPen.Color, CInt(mPen.Width), sngSize))
        End If
        ' Redrawn even for empty text, which drops the box without adding an element.
        RedrawAnnotation()
    End Sub

    ''' <summary>
    ''' Shows the frozen frame with the elements drawn so far.
    ''' </summary>
    Private Sub RedrawAnnotation()
        ' The background is stretched to the picture's size, so elements are drawn in picture
        ' coordinates; each redraw starts from the clean background and draws every element again.
        Dim img As New Bitmap(mAnnotationBackground, pbScreenImage.Size)
        Using g As Graphics = Graphics.FromImage(img)
            DrawAnnotation(g)
        End Using
        Dim old As Image = pbScreenImage.Image
        pbScreenImage.Image = img
        ' The previous picture image is disposed once it has been replaced.
        If old IsNot Nothing Then old.Dispose()
    End Sub

    Private Sub DrawAnnotation(g As Graphics)
        g.SmoothingMode = SmoothingMode.AntiAlias
        For Each element In mAnnotationElements
            element.Draw(g)
        Next
        ' The shape being dragged is drawn last, over the finished ones.
        If mCurrentElement IsNot Nothing Then mCurrentElement.Draw(g)
    End Sub

    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        ' With no elements this only redraws.
        If mAnnotationElements.Count > 0 Then mAnnotationElements.RemoveAt(mAnnotationElements.Count - 1)
        RedrawAnnotation()
    End Sub

    Private Sub btnDone_Click(sender As Object, e As EventArgs) Handles btnDone.Click
        ' Any open text is committed first, so it is part of the result.
        CommitText()
        ' The elements were drawn on the picture, so the frame is saved at the picture's size.
        Dim img As New Bitmap(pbScreenImage.Image)
        ' The copy is made first because EndAnnotation shows a live frame and disposes the
        ' annotated picture.
        EndAnnotation()
        RaiseEvent AnnotationFinished(Me, New AirEventArgs(Of Image)(img))
    End Sub

    Private Sub btnDiscard_Click(sender As Object, e As EventArgs) Handles btnDiscard.Click
        EndAnnotation()
        RaiseEvent AnnotationCanceled(Me, EventArgs.Empty)
    End Sub

    Private Sub EndAnnotation()
        ' Cleared before RefreshImage, which would otherwise return without drawing; that call
        ' shows the latest frame and, with the bar hidden, refits the picture to the full height.
        mIsAnnotating = False
        mCurrentElement = Nothing
        mTextBox.Visible = False
        mColorSetting?.Hide()
        pnlAnnotation.Visible = False
        RefreshImage(mImgRefresh)
    End Sub

#End Region

    Public Sub StopCamera(ByVal blnIsStopped As Boolean)

    End Sub

    Public Sub FlashChanged(ByVal blnIsFlashOn As Boolean)

    End Sub

    Public Sub SwitchCamera()

    End Sub


End Class
