' Guide window for a USB-connected device, filled with localized text and closed through its close
' button. ShowGuide builds it for a device, centres it over the main window (or the active form)
' and shows it modelessly. The constructor stores the device and then runs InitControls before
' SetInterface. SetInterface loads the texts through LanguageTextHelper and shortens any title
' wider than its label's MaximumSize. It also points the link at a localized address that a click
' opens in the browser. Closing stops the device's adb and then disposes the form.
Imports quameVik.Components
Imports quameVik.Android

Public Class frmUSBDebugGuide
    Inherits frmPngBase
#Region "private members"
    ''' <summary>
    ''' Set once in the constructor. Used only to stop adb when the close button is clicked.
    ''' </summary>
    Private _device As UsbDevice
#End Region


#Region "static method"
    ''' <summary>
    ''' Shows the guide as a modeless window, owned by the main window and centred over its
    ''' client area.
    ''' </summary>
    Public Shared Sub ShowGuide(ByVal device As UsbDevice)
        Dim frm = New frmUSBDebugGuide(device)
        ' Falls back to the active form when MainForm.Instance is Nothing. The centring below
        ' needs a parent, so at least one of the two must exist.
        Dim parent As Form = If(MainForm.Instance, Form.ActiveForm)
        Dim x As Integer, y As Integer
        Dim rect = parent.ClientRectangle
#Disable Warning BC42016 ' 数据类型转换从 Double 到 Integer。
        ' In VB, / returns a Double that is rounded back to Integer with banker's rounding. For
        ' example, a client width of 800 and a form width of 401 give 399 / 2 = 199.5, which
        ' rounds to 200.
        x = rect.Location.X + (rect.Width - frm.Width) / 2
#Enable Warning BC42016 ' 数据类型转换从 Double 到 Integer。
#Disable Warning BC42016 ' 数据类型转换从 Double 到 Integer。
        y = rect.Location.Y + (rect.Height - frm.Height) / 2
#Enable Warning BC42016 ' 数据类型转换从 Double 到 Integer。
        ' x and y are client coordinates of parent. An owned top-level form is placed in screen
        ' coordinates, so the point is converted here.
        Dim screenPoint As Point = parent.PointToScreen(New Point(x, y))
        frm.Location = screenPoint
        frm.ShadowColor = Color.FromArgb(150, Color.Black)

        frm.ShowInTaskbar = False
        ' Show(parent) makes parent the owner and returns immediately. The form later disposes
        ' itself in BtnClose_Click.
        frm.Show(parent)
    End Sub
#End Region

#Region "non-static method"
    Public Sub New(ByVal device As UsbDevice)
        InitializeComponent()
        _device = device
        InitControls()
        SetInterface()
    End Sub
#End Region


#Region "ui events"

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        btnclose.AddDefaultBtn()
    End Sub
    Protected Overrides Sub SetInterface()


        Dim SubStr As String = ""
        lblBottomTitle.Text = LanguageTextHelper.GetText("UserGuide0001")
        SubStr = lblBottomTitle.Text
        ' When the measured text is wider than the label's MaximumSize, the text is replaced by
        ' CutSubStr applied to the count GetChars returns for that width and font.
        If lblBottomTitle.MaximumSize.Width < TextRenderer.MeasureText(SubStr, lblBottomTitle.Font).Width Then
            lblBottomTitle.Text = CutSubStr(SubStr, GetChars(SubStr, lblBottomTitle.MaximumSize.Width, lblBottomTitle.Font))
        End If
        lblBottom.Text = LanguageTextHelper.GetText("UserGuide0002")
        ' The link target has its own text key, separate from the display text. Start 0 and the
        ' full display-text length make the whole label clickable.
        lnkBottom.Links(0).LinkData = LanguageTextHelper.GetText("UserGuideHyperlinkView")
        lnkBottom.Text = LanguageTextHelper.GetText("UserGuide0003")
        lnkBottom.Links(0).Start = 0
        lnkBottom.Links(0).Length = LanguageTextHelper.GetText("UserGuide0003").Length

#If DEBUG = True Then
#Else
        ' Debug builds keep the designer's title text; all other builds load the localized title.
        lblTitle.Text = LanguageTextHelper.GetText("UserGuide0000")
#End If

        SubStr = lblTitle.Text
        If lblTitle.MaximumSize.Width < TextRenderer.MeasureText(SubStr, lblTitle.Font).Width Then
            lblTitle.Text = CutSubStr(SubStr, GetChars(SubStr, lblTitle.MaximumSize.Width, lblTitle.Font))
        End If

        lblTitle.Font = CutFont(lblTitle)
        lblBottomTitle.Font = CutFont(lblBottomTitle)

    End Sub

    Private Sub TmClick_Tick(sender As Object, e As EventArgs)

    End Sub

    Private Sub lblButtomSub_MouseEnter(sender As Object, e As MouseEventArgs) Handles lblButtomSub.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub lblButtomSub_MouseLeave(sender As Object, e As MouseEventArgs) Handles lblButtomSub.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
 
        ' Stops the device's adb before the window closes (there is none where adb did not list the phone).
        _device?.KillAdb()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Tm4ToOpenDebug As New Timer


    Private Sub TmToOpenDebug_Tick(sender As Object, e As EventArgs)
        ' Stopping on the first tick means CheckDeviceReady runs only once per Start.
        Tm4ToOpenDebug.Stop()
        CheckDeviceReady()

    End Sub

    Private Sub CheckDeviceReady()

    End Sub

    Private Sub OpenDebugging_Tick_Sub(ByVal PosRef As Integer)
    End Sub

    Private Sub lblButtomSub_Click() Handles lblButtomSub.Click
    End Sub

    Private Sub lnkBottom_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBottom.LinkClicked
        ' LinkData holds the localized address that SetInterface assigned. It is cast to String
        ' and passed to the browser helper.
        WebHelper.OpenUrlByBrowser(CType(e.Link.LinkData, String))
    End Sub

#End Region

End Class
