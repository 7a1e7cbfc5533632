Imports System.Drawing.Drawing2D
Imports quameVik.Android
Imports quameVik.CoreModule
Imports ZBobb

Public Class ucAirMirrorControl
    Inherits System.Windows.Forms.UserControl

    Public Const HeightTip As Integer = 24
    ''' <summary>
    ''' Both are zero, so any layout sum that adds them adds nothing.
    ''' </summary>
    Public Const HeightToolBar As Integer = 0
    Public Const WidthToolBar As Integer = 0
    Public Const HeightTitleBar As Integer = 30
    ''' <summary>
    ''' These match the designer layout: toolbar buttons are 46 wide and 30 high, and the toolbar
    ''' panels are 30 high.
    ''' </summary>
    Public Const WidthToolBarNew As Integer = 46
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
    ''' <summary>
    ''' WithEvents lets handlers in this class use a Handles clause on this form, and they are
    ''' rebound whenever the field is reassigned.
    ''' </summary>
    Private WithEvents mSOSParent As Form
    Private mSizeMax As Size
    Private mIsMaxSize As Boolean
    Private mToolBarWidth As Integer
    Private mIsDpiRotate As Boolean
    Private mIsVnc As Boolean

    ''' <summary>
    ''' The Ansi alias binds to SendMessageA, and every argument is marshalled as a 32-bit Integer.
    ''' </summary>
    Private Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' dwRop is a raster operation code passed unchanged to GDI; both device contexts belong to the
    ''' caller.
    ''' </summary>
    Public Declare Function BitBlt Lib "Gdi32.dll" (ByVal hDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer

    Public Sub SetDrawSize(ByVal drawSize As Size)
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
    ''' RaiseEvent does nothing when no handler is attached, so the log is dropped silently in that
    ''' case.
    ''' </summary>
    Public Sub SendControlLog(code As AirErrorCode, ByVal lngUseTime As Long)
        RaiseEvent OnSendControlLog(code, lngUseTime)
    End Sub

    Public Event OnSetCursorClip As EventHandler(Of AirEventArgs(Of Boolean))

    Public Event OnStartControl As EventHandler

    Public Event TopDown As EventHandler
    Public Event BottomUp As EventHandler

    Private mIsAnnotating As Boolean

    Public mIsRefresh As Boolean

    Public mImgRefresh As Image

    Private mPen As Pen
    Public ClipSendRecv As Control

    Private mScaleX As Double
    Private mScaleY As Double
    Private mImageSize As Size
    Private mDrawSize As Size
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
    Private mAnnotationElements As List(Of IAnnotationElement)
    Private mGraphicsPath As GraphicsPath
    Private mCurrentElement As IAnnotationElement
    Private mMouseType As RemoteSupportMouseType
    Private mTextBox As AlphaBlendTextBox
    Private mCursorImage As Image
    Private mIsCursorVisible As Boolean
    Private mLoadingImages As List(Of Image)
    Private mTipControl As Control
    Private mFocusControl As Control
    Public mCursorClip As Rectangle
    Protected mLastPostion As Point
    Protected mLastPostionTime As DateTime
    Private mReleaseCursorCount As Integer
    Private mIsReleaseTipShown As Boolean


    ''' <summary>
    ''' Only stores the frame and raises mIsRefresh; nothing here paints it. Image is a reference
    ''' type, so the caller's object itself is held, not a copy.
    ''' </summary>
    Public Sub RefreshImage(ByVal imNewScreenImage As Image)

        Me.mImgRefresh = imNewScreenImage
        Me.mIsRefresh = True

    End Sub

    Public Sub UserTranscribe(ByVal blnUserTranscribe As Boolean)
    End Sub

    Public Sub EnabledTranscribe(ByVal blnEnabled As Boolean)
    End Sub

    ''' <summary>
    ''' Only enables or disables the toolbar input button; the hidden text box is governed
    ''' separately by CanInput.
    ''' </summary>
    Public Sub UserAirInput(ByVal blnUseAirIme As Boolean)
        Me.btnInput.Enabled = blnUseAirIme
    End Sub

    ''' <summary>
    ''' While disabled, the text box cannot take focus or receive typed keys.
    ''' </summary>
    Public Sub CanInput(ByVal blnCanInput As Boolean)
        Me.txtInputBox.Enabled = blnCanInput
    End Sub

    ''' <summary>
    ''' Passed straight through to the screen picture box.
    ''' </summary>
    Public Sub ForbidHandle(ByVal blnForbidHandle As Boolean)
        Me.pbScreenImage.ForbidHandle = blnForbidHandle
    End Sub

    Private mViewType As ucViewType

    ''' <summary>
    ''' Any value other than True selects TcpServer, so there is no third view type reachable
    ''' through this method.
    ''' </summary>
    Private Sub SetViewType(ByVal blnVNC As Boolean)

        If blnVNC Then
            Me.mViewType = ucViewType.VNC
        Else
            Me.mViewType = ucViewType.TcpServer
        End If
    End Sub

    Private Sub UpdateViewState(ByVal blnValue As Boolean)

    End Sub

    Public Sub ChangeQuality(ByVal quality As ScreenshotDefinition)

    End Sub

    Public Sub Definition(ByVal quality As ScreenshotDefinition)

    End Sub

    Public Sub StopCamera(ByVal blnIsStopped As Boolean)

    End Sub

    Public Sub FlashChanged(ByVal blnIsFlashOn As Boolean)

    End Sub

    Public Sub SwitchCamera()

    End Sub


End Class
