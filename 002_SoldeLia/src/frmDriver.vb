' Keeps a USB device and optional view and progress references on a form whose constructor
' replaces label fonts with the ones tbLanguage.GetSuitFont returns and sets the reinstall
' button's text to white. DriverProgress paints a tiled background and, over it, a bar image cut
' to the Progress percentage of its width. GifPictureBox hands its image to an AnimateImage whose
' frame-change callback repaints the control.
Imports quameVik.Android

Public Class frmDriver

	Public Event RetryDownload As EventHandler
	Public Event RetryInstall As EventHandler

	Private mView As frmDriverView
	Public Property View() As frmDriverView
		Get
			Return mView
		End Get
		Set(ByVal value As frmDriverView)
			mView = value
		End Set
	End Property


	Private mProgress As Integer
	Public Property Progress() As Integer
		Get
			Return mProgress
		End Get
		Set(ByVal value As Integer)
			mProgress = value
		End Set
	End Property


	Private mProgressView As frmDriverProgressView
	Public Property ProgressView() As frmDriverProgressView
		Get
			Return mProgressView
		End Get
		Set(ByVal value As frmDriverProgressView)
			mProgressView = value
		End Set
	End Property


	Private mDevice As UsbDevice
	Public Property Device() As UsbDevice
		Get
			Return mDevice
		End Get
		Set(ByVal value As UsbDevice)
			mDevice = value
		End Set
	End Property


	Public Sub New(ByVal dev As UsbDevice)
		InitializeComponent()
		mDevice = dev

		Me.lblInstallTitle.Font = tbLanguage.GetSuitFont(Me.lblInstallTitle.Font, Me.lblInstallTitle.Font.Size)
		Me.lblInstallFailureTitle.Font = tbLanguage.GetSuitFont(Me.lblInstallFailureTitle.Font, Me.lblInstallFailureTitle.Font.Size)

		Me.btnReplyInstall.ForeColor = Color.FromArgb(&HFF, &HFF, &HFF)

		Me.lblInstallHint.Font = tbLanguage.GetSuitFont(Me.lblInstallHint.Font, Me.lblInstallHint.Font.Size)

		Me.lblDownloadFailureHint.Font = tbLanguage.GetSuitFont(Me.lblInstallHint.Font, Me.lblInstallHint.Font.Size)

	End Sub

End Class


Public Class DriverProgress
    Inherits Control

    Private imgBar As Image = My.Resources.blueprogress
    Private imgBack As Image = My.Resources.greyprogress
    Private clrFrom As Color = Color.FromArgb(&HFF, &H3D, &H9A, &H2)
    ''' <summary>
    ''' Starts at 45, so a new bar is drawn 45 percent full until Progress is set.
    ''' </summary>
    Private mProgress As Integer = 45
    Public Property Progress() As Integer
        Get
            Return mProgress
        End Get
        Set(ps As Integer)
            mProgress = ps
            ' Queues a repaint so the bar shows the new value without waiting for another paint.
            Me.Invalidate()
        End Set
    End Property
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim w = Me.Size.Width
        Dim h = Me.Size.Height

        Using t As New System.Drawing.TextureBrush(imgBack, Drawing2D.WrapMode.TileFlipXY)
            t.ScaleTransform(1.0F, 1.0F)
            e.Graphics.FillRectangle(t, New Rectangle(0, 0, Me.Size.Width, Me.Size.Height))
        End Using

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Source and destination rectangles match, so the bar image is cropped, not stretched.
        ' With Progress 45 and a width of 200, (45 / 100) × 200 = 90, so the leftmost 90 px of the
        ' bar show.
        e.Graphics.DrawImage(imgBar, New Rectangle(0, 0, Math.Truncate((Progress / 100) * Me.Size.Width), Me.Size.Height), New Rectangle(0, 0, Math.Truncate((Progress / 100) * Me.Size.Width), Me.Size.Height), GraphicsUnit.Pixel)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.Default

    End Sub

End Class

Public Class GifPictureBox
	Inherits Control

	Private mAnimateImage As quameVik.CoreFoundation.AnimateImage

	Private mGifImage As Image
	Public Property GirImage() As Image
		Get
			Return mGifImage
		End Get
		Set(ByVal value As Image)
			mGifImage = value
			' Each assignment rebuilds the animator for the new image.
			InitAnimateImage()
		End Set
	End Property

	Public Sub New()
		' mGifImage is still Nothing here, so nothing starts until GirImage is assigned.
		InitAnimateImage()
	End Sub

	Private Sub InitAnimateImage()
		' Disposes the previous animator before replacing it, so only one is kept.
		If mAnimateImage IsNot Nothing Then
			mAnimateImage.Dispose()
			mAnimateImage = Nothing
		End If
		If mGifImage IsNot Nothing Then
			' Takes the control's size at this moment, so a later resize does not reach the
			' animator.
			mAnimateImage = New quameVik.CoreFoundation.AnimateImage(mGifImage, New Point(0, 0), Me.Size, AddressOf GifOnFrameChanged)

			mAnimateImage.Active()
		End If
	End Sub

	Private Sub GifOnFrameChanged(ByVal sender As Object, ByVal e As EventArgs)
		' Refresh repaints at once, so OnPaint draws each frame as it changes.
		Me.Refresh()
	End Sub

	Private Sub GifImage_Dispose()
		mAnimateImage = Nothing
	End Sub

	Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
		' Nothing is drawn until an image has been set.
		If Me.mAnimateImage IsNot Nothing Then
			e.Graphics.DrawImage(Me.mAnimateImage.CurrentImage, Me.mAnimateImage.Bounds)
			e.Graphics.DrawImage(Me.mGifImage, 0, 0, Me.mAnimateImage.Width, Me.mAnimateImage.Height)
		End If

		MyBase.OnPaint(e)
	End Sub

End Class
