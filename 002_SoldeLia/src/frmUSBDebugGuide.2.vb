' Shows a USB debugging guide as a window whose background steps through a list of images, with
' left and right buttons moving an index across that list. ShowGuide runs the form on its own STA
' thread with its own message loop. CutImage fills the list with five loaded images, then appends
' equal strips cut from the fifth, so browsing continues past the loaded images into the strips.
' The bottom link launches the contact address.
Imports System.Threading
Imports System.Text
Imports quameVik.Components
Imports quameVik.Android
Imports quameVik.Core

Public Class frmUSBDebugGuide
    Inherits SoldeLia.frmPngBase

    ''' <summary>
    ''' Application.Run blocks the new thread until the form closes, so the caller returns at once;
    ''' the apartment state is set before Start because Windows Forms needs a single-threaded
    ''' apartment.
    ''' </summary>
    Public Shared Sub ShowGuide(ByVal device As UsbDevice)
        Dim t As New Thread(Sub() Application.Run(New frmUSBDebugGuide(device)))
        t.Name = "USB Debug Guide Thread"
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
    End Sub
    Public Sub New(ByVal device As UsbDevice)
        Me.InitializeComponent()
        Me.SetInterface()

    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.lblBottom.Text = Me.lang.GetString("UsbDebugWizardContact")
        Me.lblBottomTitle.Text = Me.lang.GetString("UsbDebugWizardSupport")
        Me.lblButtomSub.Text = Me.lang.GetString("UsbDebugWizardService")

    End Sub
    Protected Overrides Sub SetInterface()
        Me.lnkBottom.Visible = True
        ' After reparenting, lnkBottom.Location is in the same coordinates as lblBottomTitle.Location.
        Me.lnkBottom.Parent = Me.lblBottomTitle.Parent
        ' Puts the link right after the title label's right edge while keeping the link's own
        ' vertical position.
        Me.lnkBottom.Location = New Point(Me.lblBottomTitle.Location.X + Me.lblBottomTitle.Width, Me.lnkBottom.Location.Y)
    End Sub
    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    Private seletedImage As tbButton
    Private btnLift As tbButton
    Private btnRight As tbButton
    Private pbDot As System.Windows.Forms.Timer
    ''' <summary>
    ''' Holds the five loaded images at indices 0 to 4, then any strips cut from index 4; inShow
    ''' indexes into this list.
    ''' </summary>
    Private images As New List(Of Image)
    ''' <summary>
    ''' After CutImage runs, this counts only the appended strips.
    ''' </summary>
    Private numLeftRight As Integer = 4
    Private Const NUM_DOT As Integer = 4
    Private oldspace As Integer = 26
    Private inShow As Integer = 0
    Private Sub InitLeftRightBtn()
        Me.btnLift = New tbButton
        Me.btnRight = New tbButton
        AddHandler Me.btnLift.MouseUp, AddressOf btnLift_Tick
        AddHandler Me.btnRight.MouseUp, AddressOf btnRight_Tick
        btnLift.BackColor = Color.Transparent
        btnRight.BackColor = Color.Transparent
        btnLift.Image = My.Resources.usb_wizard_left_30_btn
        btnRight.Image = My.Resources.usb_wizard_right_30_btn

        Me.btnLift.Location = New Point(0, 200)
        ' Places the right button flush with the form's right edge, using the button's size at
        ' this point.
        Me.btnRight.Location = New Point(Me.Size.Width - Me.btnRight.Size.Width, 200)
        Me.Controls.Add(Me.btnLift)
        Me.Controls.Add(Me.btnRight)

        Me.btnLift.BringToFront()
        Me.btnRight.BringToFront()
        ' The left button starts hidden because the first image is shown and nothing comes before
        ' it.
        Me.btnLift.Visible = False

    End Sub

    Private Sub InitIndicateDot()

        pnDot = New tbPanel
        pnDot.MaxRadius = 0

        pnDot.SizeMode = tbPanel.tbSizeMode.MaxRadiusMode
        pnDot.SolidColor = True

        ' CutImage must run before ShowImage(0), which indexes the list that CutImage fills.
        CutImage()
        ShowImage(0)

        Me.pbDot = New System.Windows.Forms.Timer()
        AddHandler Me.pbDot.Tick, AddressOf pbDot_Tick
        Me.Controls.Add(pnDot)
        pnDot.BringToFront()
    End Sub
    Private Sub CutImage()
        numLeftRight = 0
        images = New List(Of Image)
        ' The bound is inclusive, so this loads NUM_DOT + 1 images for the arguments 1 through 5.
        For i As Integer = 0 To NUM_DOT
            images.Add(GetAccordingImg(i + 1))
        Next
        If Not images(NUM_DOT) Is Nothing Then
            Dim fullImg As Image = images(NUM_DOT)
            Dim w As Integer = fullImg.Width
            Dim h As Integer = fullImg.Height
            Dim dot_count As Integer = NUM_DOT
            ' Strips are div pixels wide and start every div + 4 pixels, leaving 4-pixel gaps. For
            ' example, a width of 800 gives div 196, with strips starting at x = 0, 200, 400
            ' and 600.
            Dim div As Integer = w \ (dot_count) - 4
            Dim count As Integer = 0
            ' The upper bound w - div lets a strip start only where a full strip of div pixels
            ' still fits inside the image.
            For i As Integer = 0 To w - div Step div + 4
                Dim imgpart As Bitmap = New Bitmap(div, h)
                Dim dimgpart As Graphics = Graphics.FromImage(imgpart)
                dimgpart.DrawImage(fullImg, New Rectangle(0, 0, div, h), New Rectangle(i, 0, div, h), GraphicsUnit.Pixel)
                dimgpart.Dispose()
                Me.images.Add(imgpart)
                count += 1
                numLeftRight += 1
            Next
        End If

    End Sub
    Private Sub frmFloatingForm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown

    End Sub
    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub
    Private Sub pbDot_Tick(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub btnLift_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpImage()
        ' The left button is visible only when the shown image is not the first.
        Me.btnLift.Visible = inShow <> 0
    End Sub
    Private Sub btnRight_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NextImage()
        Me.btnLift.Visible = inShow <> 0
    End Sub
    Private Sub ShowImage(ByVal inShow As Integer)
        cleanImage()
        ' The parameter shadows the field, so the argument picks the image; the callers pass the
        ' field itself.
        Me.BackgroundImage = images(inShow)
    End Sub

    Private Sub NextImage()
        ' Stops at the last entry in the list, so the right button does nothing on the final
        ' image.
        If Me.inShow >= images.Count - 1 Then Exit Sub
        Me.inShow += 1
        ShowImage(inShow)

    End Sub
    Private Sub UpImage()
        If Me.inShow <= 0 Then Exit Sub
        Me.inShow -= 1
        ShowImage(inShow)
    End Sub
    Private Sub lnkBottom_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBottom.LinkClicked
        Dim web As New System.Diagnostics.Process
        ' The contact address is used as the process file name, so starting it relies on the shell
        ' to open that address.
        web.StartInfo.FileName = Define.ContactUsURL
        web.Start()
    End Sub
End Class
