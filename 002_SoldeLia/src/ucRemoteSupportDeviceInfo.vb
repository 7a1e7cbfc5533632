' Shows a loading picture while a device's remote-support connection is in progress, and has
' layouts for two kinds of failure panel. The constructor subscribes to the device's status-change
' event, and whenever the status reads Processing the view switches back to connecting. The close
' button and the link handler only raise OnClose and Retry, leaving the host to act.
Imports quameVik.Android
Imports quameVik.CoreFoundation
Imports quameVik.CoreFoundation.XMLStringManager
Imports quameVik.Components

Public Class ucRemoteSupportDeviceInfo
    Inherits UserControlBase
    Public Event OnClose As EventHandler
    Public Event Retry As EventHandler
    Dim mListAllLabel As List(Of Control)
    Dim miFailType As Int32 = 0

    Public Sub New(device As AirDevice)
        InitializeComponent()
        ' mDevice must be assigned before the AddHandler below, which dereferences it; a null
        ' device would throw there.
        mDevice = device
        mLanguage = LanguageInterface.Instance()
        lblTitle.Text = mLanguage.GetString("RemoteSupport_Connect_Support_Info")
        AddHandler mDevice.OnRemoteSupportConnectStatusChanged, AddressOf mDevice_OnRemoteSupportConnectStatusChanged
        InitView()

        AddHandler btnclose.SingleClick, AddressOf btnclose_Click
    End Sub

    Private Sub InitView()
        ShowConnecting()
    End Sub

    Private Sub ShowConnecting()
        pnlFail.Visible = False
        picLoading.Visible = True
    End Sub

    Private Sub ShowWhatsAppInstallView()
        picLoading.Visible = False
        pnlFail.Visible = False
    End Sub

    ''' <summary>
    ''' Both failure layouts place pnlFail at top 290 but at different left offsets (120 here, 66 in
    ''' the WhatsApp variant).
    ''' </summary>
    Private Sub ShowWebDebugFail()
        picLoading.Visible = False
        pnlFail.Top = 290
        pnlFail.Left = 120
        pnlFail.Visible = True
        picFail.Top = 5
        picFail.Left = 3
    End Sub

    Private Sub ShowWhatsAppConnectFail()
        picLoading.Visible = False
        pnlFail.Top = 290
        pnlFail.Left = 66
        pnlFail.Visible = True
        ' Only Top is set here, so picFail keeps whatever Left an earlier layout gave it, such as
        ' 3 after ShowWebDebugFail.
        picFail.Top = 3
    End Sub

    ''' <summary>
    ''' Every label sits at top 31 with a gray (134,134,134) 9pt default font; UseMnemonic False
    ''' makes an ampersand display literally.
    ''' </summary>
    Private Function CreateNewLabel(str As String, Optional dSize As Double = 9, Optional iLeft As Integer = 30) As Label
        Dim lbl As New Label()
        lbl.AutoSize = False
        lbl.BackColor = Color.Transparent
        lbl.Cursor = Cursors.Default
        lbl.Top = 31
        lbl.Left = iLeft
        lbl.Font = New Font("Microsoft Sans Serif", dSize, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(134, Byte), Integer))
        lbl.Text = str
        lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lbl.UseMnemonic = False
        Return lbl
    End Function

    ''' <summary>
    ''' The icon is assigned as BackgroundImage, so CenterImage, which applies to Image, does not
    ''' position it.
    ''' </summary>
    Private Function CreateFailPictureBox() As PictureBox
        Dim pic As New PictureBox()
        pic.Margin = New System.Windows.Forms.Padding(0)
        pic.Width = 24
        pic.Height = 24
        pic.BackColor = Color.Transparent
        pic.Left = 60
        pic.Top = 1
        pic.SizeMode = PictureBoxSizeMode.CenterImage
        pic.BackgroundImage = My.Resources.RemoteSupportFailOutline
        Return pic
    End Function

    Private Sub btnclose_Click(sender As object, e As EventArgs)
        RaiseEvent OnClose(Me, EventArgs.Empty)
    End Sub

    Private Sub lnkWhatsApp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        RaiseEvent Retry(Me, EventArgs.Empty)
    End Sub

    Private Sub mDevice_OnRemoteSupportConnectStatusChanged(sender As Object, e As AirEventArgs)
        ' The handler reads the status from mDevice, not from the event args; statuses other than
        ' Processing leave the current view unchanged.
        Select Case mDevice.mRemoteSupportConnectStatus
            Case AirRemoteSupportConnectStatus.Processing
                ShowConnecting()
        End Select
    End Sub

End Class
