' Shows a custom message box as a form. The Show overloads and ShowWithTag all feed ShowCore,
' which builds the form, may register it under a caller's tag, and hands it to ShowForm for a
' modal or modeless display. The constructor lays out text, icon, buttons, check box and link
' through InitControls, then may start a one-second timer that closes the box after a countdown.
' Each button carries its DialogResult in its Tag, and btn_Click sets that result and closes the
' form. Shared state links the instances: Dlg holds the last form shown, for CloseMe, and TagForms
' maps a tag to its open form, for CloseForm.
Imports quameVik.Components
Imports quameVik.Android

Partial Public Class tbMessageBox
    Inherits frmPngBase
#Region "Fields"

    ' Fields
    Private blnChecked As Boolean = True
    ''' <summary>
    ''' Created only when a check text is given; OnCheckChanged copies its state into blnChecked.
    ''' </summary>
    Private cb As CheckBox
    Private tmp As Image
    ''' <summary>
    ''' The icon image shown in pbIcon; OnClosed disposes it when the form closes.
    ''' </summary>
    Private img As Image
    Private bottomlink As LinkLabel
    ''' <summary>
    ''' Shared across all instances, so it holds the icon of the most recently built box, not one
    ''' per box.
    ''' </summary>
    Private Shared messageBoxType As tbMessageBoxIcon
    Private arrCustomButtonWidth() As Integer
    Private panelCustomButtons As Panel
    Private Shared blnStartClient As Boolean
    ''' <summary>
    ''' The form most recently passed to ShowForm, modal or not; CloseMe closes it while it is still
    ''' undisposed.
    ''' </summary>
    Private Shared Dlg As tbMessageBox
    ''' <summary>
    ''' Maps a caller's tag to the box opened with it, so CloseForm can close that box later. A
    ''' second box with the same tag replaces the first in the map.
    ''' </summary>
    Private Shared TagForms As New Dictionary(Of Object, tbMessageBox)()
    Private Shared ParentForms As New Dictionary(Of Object, tbMessageBox)()

    '倒计时
    Private CountDownTimer As Timer
    ''' <summary>
    ''' The number of counted ticks before the countdown closes the box; intFormTimerCount counts up
    ''' to it, one per tick.
    ''' </summary>
    Private intCountDownSecs As Integer
    Private intFormTimerCount As Integer

    ''' <summary>
    ''' Starts as the highlight blue; InitButtons overwrites it with each button's initial fore
    ''' colour.
    ''' </summary>
    Friend tbttoncolor As Color = Color.FromArgb(&H31, &H82, &HF7)

#End Region

#Region "Constructors"

    ' Properties
    Friend ReadOnly Property tbChecked As Boolean
        Get
            ' Mirrors the check box after each change through OnCheckChanged; ShowForm reads it
            ' after a modal dialog returns, before disposing the form.
            Return Me.blnChecked
        End Get
    End Property
    ' Methods
    Public Sub New(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton)
        ' The short constructors fill in the full one with no check text, no custom buttons,
        ' images or link, a 600 px text width, no countdown (-1) and no link handler.
        Me.New(text, caption, buttons, icon, defaultButton, "", False, Nothing, False, Nothing, "", "", "", Nothing, 600, Nothing, -1, Nothing)
    End Sub
    Public Sub New(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean)
        Me.New(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing, False, Nothing, "", "", "", Nothing, 600, Nothing, -1, Nothing)
    End Sub
    Public Sub New(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String)
        Me.New(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, False, Nothing, "", "", "", Nothing, 600, Nothing, -1, Nothing)
    End Sub
    Public Sub New(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, arrButtonWidth() As Integer)
        Me.New(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, False, Nothing, "", "", "", arrButtonWidth, 600, Nothing, -1, Nothing)
    End Sub

    Public Sub New(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, blnDelFile As Boolean, imgInMessageBootom As Image, linkInfo As String, linkText As String, linkUrl As String, arrButtonWidth() As Integer, customizeIcon As Image)

        Me.New(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, blnDelFile, imgInMessageBootom, linkInfo, linkText, linkUrl, arrButtonWidth, 600, customizeIcon, -1, Nothing)
    End Sub

    ''' <summary>
    ''' Builds the box in a fixed order: designer controls first, then the link handler, then the
    ''' layout, then the countdown. blnChecked is ByRef but only read here; the value a caller gets
    ''' back is written later by ShowForm.
    ''' </summary>
    Public Sub New(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton,
                   strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, blnDelFile As Boolean, imgInMessageBootom As Image,
                   linkInfo As String, linkText As String, linkUrl As String, arrButtonWidth() As Integer, intMaxTextSize As Integer, customizeIcon As Image, intCountDown As Integer, linkClick As LinkLabelLinkClickedEventHandler)
        InitializeComponent()

        ' Detaches OnLinkClicked from the link, so that a given linkClick is the handler that
        ' responds to it.
        RemoveHandler Me.btnLink.LinkClicked, AddressOf OnLinkClicked
        If linkClick IsNot Nothing Then
            AddHandler Me.btnLink.LinkClicked, linkClick
        End If

        ' With blnStartClient set, the box becomes a one-line notice: only the close button shows,
        ' and equal minimum and maximum heights lock it at 70 px while the width stays between 200
        ' and 400 px.
        If Not blnStartClient Then
            Me.InitControls(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, imgInMessageBootom, linkInfo, linkText, linkUrl, arrButtonWidth, intMaxTextSize, customizeIcon)
        Else

            Me.btnOK.Visible = False
            Me.btnCancel.Visible = False
            Me.btnClose.Visible = True
            Me.pbIcon.Visible = False

            Me.MinimumSize = New Size(200, 70)
            Me.MaximumSize = New Size(400, 70)
            Me.InitializeStartInMessage(text)
        End If

        ' A countdown of n closes the box on tick n + 1, about n + 1 seconds after the box is
        ' built. With 3, ticks one to three raise the count to 3 and the fourth tick closes; with
        ' 0, the first tick closes.
        If intCountDown > -1 Then
            ' 初始化呼叫时获得焦点的倒计时组件
            Me.CountDownTimer = New Timer()
            Me.intCountDownSecs = intCountDown
            Me.intFormTimerCount = 0
            AddHandler Me.CountDownTimer.Tick, New EventHandler(AddressOf Me.CountDownTimer_tick)
            Me.CountDownTimer.Enabled = True
            Me.CountDownTimer.Interval = 1000
        End If

    End Sub

    Private Sub Timer_tick(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    '测试方法
    Public Sub ShowSplashBox(strMsg As String)
        ' Resets the text and width through InitializeStartInMessage, bounded by the form's
        ' current minimum and maximum sizes, then blocks until the box is closed.
        Me.InitializeStartInMessage(strMsg)
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Starts the same countdown the constructor starts for intCountDown, on a box that already
    ''' exists; closing follows on tick intCountDownSecs + 1.
    ''' </summary>
    Public Sub CountDownClose(intCountDownSecs As Integer)
        Me.CountDownTimer = New Timer()
        Me.intCountDownSecs = intCountDownSecs
        Me.intFormTimerCount = 0
        AddHandler Me.CountDownTimer.Tick, New EventHandler(AddressOf Me.CountDownTimer_tick)
        Me.CountDownTimer.Enabled = True
        Me.CountDownTimer.Interval = 1000
    End Sub

#End Region

#Region "Methods"

    Private Sub CountDownTimer_tick(sender As Object, e As EventArgs)
        ' The timer is stopped and disposed before Close, so no later tick can call Close again.
        ' OnClosed also disposes the timer when the form closes before the countdown ends.
        If Me.intFormTimerCount >= Me.intCountDownSecs AndAlso Not Me.IsDisposed Then
            ' 关闭消息

            Me.CountDownTimer.Enabled = False
            Me.CountDownTimer.Stop()
            Me.CountDownTimer.Dispose()
            Me.Close()

        Else
            ' The count only rises on ticks that don't close. With 2 seconds, ticks one and two
            ' raise it to 2, and the third tick finds 2 >= 2 and closes.
            Me.intFormTimerCount += 1
        End If
    End Sub

    Private Function GetMsgIcon() As Image
        Dim image As Image = Nothing
        Return image
    End Function

    ''' <summary>
    ''' The DialogResult goes into Tag as an object, and btn_Click casts it back. AutoSize lets each
    ''' button fit its text unless InitButtons gives its column a fixed width.
    ''' </summary>
    Private Function CreateButton(strText As String, foreColor As Color, bgImage As Image, imgState As ImageState, type As DialogResult) As tbButton

        Dim btn As tbButton = New tbButton() With {
            .Anchor = AnchorStyles.None,
            .Cursor = Cursors.Hand,
            .AutoSize = True,
            .Font = Me.Font,
            .ForeColor = foreColor,
            .Image = bgImage,
            .ImageState = imgState,
            .Text = strText,
            .Tag = type,
            .TextAlign = ContentAlignment.MiddleCenter
        }
        Return btn
    End Function

    Private Sub btn_Click(sender As Object, e As EventArgs)
        ' Tag holds the DialogResult boxed by CreateButton. Setting DialogResult and then closing
        ' makes a modal ShowDialog return that value to ShowForm.
        Me.DialogResult = CType(CType(sender, tbButton).Tag, DialogResult)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds one column per text in a one-row TableLayoutPanel inside panelCustomButtons. arrText,
    ''' arrButtonWidth and arrResult are read at the same index, and InitLocation places the panel
    ''' later.
    ''' </summary>
    Private Sub InitButtons(arrText() As String, arrButtonWidth() As Integer, arrResult() As String)
        Me.panelCustomButtons = New Panel() With {
            .Name = "panelCustomButtons",
            .AutoSize = True,
            .Anchor = (AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right)
        }

        Dim tableLayoutPanel As TableLayoutPanel = New TableLayoutPanel()
        tableLayoutPanel.Anchor = AnchorStyles.None
        tableLayoutPanel.BackColor = Color.Transparent
        tableLayoutPanel.ColumnCount = arrText.Length
        tableLayoutPanel.GrowStyle = TableLayoutPanelGrowStyle.AddRows
        tableLayoutPanel.Location = New Point(0, 0)
        tableLayoutPanel.RowCount = 1
        tableLayoutPanel.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0F))
        ' The 20 px padding surrounds the buttons inside the auto-sized table, so it also counts
        ' toward the panel's width that InitLocation centres.
        tableLayoutPanel.Padding = New Padding(20)
        tableLayoutPanel.AutoSize = True
        Dim num As Integer = arrText.Length - 1
        Dim num2 As Integer = 0

        While num2 <= num

            Dim strText As String = arrText(num2)
            Dim textInfo As String = (arrText(num2)).ToUpper()

            Dim buttonFore As Color
            Dim tbButtonBackIMG As Image

            ' A button text that names a DialogResult member, such as "OK" or "Cancel", is that
            ' result; any other caption takes the result of the button at its place in arrResult.
            Dim result As DialogResult
            ' The parse is case-sensitive, so "ok" falls through to arrResult. Example: YesNo with
            ' the texts Save, Discard and Later gives Yes, No and then No again, because index 2
            ' is clamped to the last entry, 1.
            If Not [Enum].TryParse(arrText(num2) + "", result) Then result = DirectCast([Enum].Parse(GetType(DialogResult), arrResult(Math.Min(num2, arrResult.Length - 1))), DialogResult)
            Dim myButton As tbButton = Me.CreateButton(strText, buttonFore, tbButtonBackIMG, ImageState.Two, result)
            myButton.BackColor = Color.Transparent
            ' Records the fore colour the button was created with, before any highlight below;
            ' after the loop it holds the last button's.
            Me.tbttoncolor = myButton.ForeColor

            ' Two fixed captions, compared after upper-casing, get the highlight blue and
            ' ImageState.Three instead of Two.
            If textInfo.Equals("£Fù©ú¾ú") = True Then

                buttonFore = Color.FromArgb(&H31, &H82, &HF7)
                myButton.ImageState = ImageState.Three
            End If
            If textInfo.Equals("üDæeV") = True Then

                buttonFore = Color.FromArgb(&H31, &H82, &HF7)
                myButton.ImageState = ImageState.Three
            End If
            myButton.ForeColor = buttonFore

            ' A fixed width applies only when there is exactly one width per text and that width
            ' is above 0; any other column is auto-sized. Example: three texts with {100, 0, 80}
            ' give 100 px, auto and 80 px, while {100, 80} leaves all three auto.
            If arrButtonWidth IsNot Nothing AndAlso arrButtonWidth.Length = arrText.Length AndAlso arrButtonWidth(num2) > 0 Then

                tableLayoutPanel.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, arrButtonWidth(num2)))

            Else

                tableLayoutPanel.ColumnStyles.Add(New ColumnStyle())
            End If

            ' Buttons go in column by column in text order, so a button's index in the table's
            ' Controls matches its text's index. InitControls relies on this to pick the accept
            ' button.
            tableLayoutPanel.Controls.Add(myButton, num2, 0)
            AddHandler myButton.Click, New EventHandler(AddressOf btn_Click)
            num2 += 1

        End While

        Me.arrCustomButtonWidth = arrButtonWidth
        Me.panelCustomButtons.Controls.Add(tableLayoutPanel)
        Me.Controls.Add(Me.panelCustomButtons)
        ' Puts the panel above pnlButtons and any other control in the same area, so the buttons
        ' are not hidden.
        Me.panelCustomButtons.BringToFront()

    End Sub

    ''' <summary>
    ''' Adds the check box to pnlButtons. Its state reaches the caller only through OnCheckChanged,
    ''' tbChecked and ShowForm.
    ''' </summary>
    Private Sub InitCheckBox(strCheckText As String, blnChecked As Boolean)

        ' AutoSize is on, and the width is set from the preferred size before centring below.
        Me.cb = New CheckBox With {
            .AutoSize = True,
            .BackColor = Color.Transparent,
            .Text = "     " + strCheckText,
            .CheckAlign = ContentAlignment.MiddleLeft,
            .Checked = blnChecked,
            .ForeColor = Color.FromArgb(&H5A, &H5A, &H5A),
            .Name = "checkBox1",
            .Font = New Font("Segoe UI", 9.0F),
            .Size = New Size(40, &H1C),
            .TextAlign = ContentAlignment.MiddleLeft
        }
        Me.cb.Width = Me.cb.PreferredSize.Width
        ' Centred in pnlButtons, 5 px from the top. The division yields a Double that is rounded
        ' to an even integer. A 401 px panel and a 176 px checkbox give (401 − 176) / 2 = 112.5, which becomes 112.
        Me.cb.Location = New Point((Me.pnlButtons.Width - Me.cb.Width) / 2, 5)
        ' The box is added to pnlButtons, not to the form, so its location is relative to that
        ' panel.
        Me.pnlButtons.Controls.Add(Me.cb)
        AddHandler Me.cb.CheckedChanged, New EventHandler(AddressOf OnCheckChanged)

    End Sub

    ''' <summary>
    ''' Lays out the message: caption, text (wrapped at intMaxTextSize), icon, check box, link and
    ''' buttons. Without arrButtonText the buttons are those of buttons, named as DialogResult.
    ''' </summary>
    Private Overloads Sub InitControls(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, blnChecked As Boolean, arrButtonText() As String,
                                       imgInMessageBootom As Image, linkInfo As String, linkText As String, linkUrl As String, arrButtonWidth() As Integer, intMaxTextSize As Integer, customizeIcon As Image)
        Me.Text = caption
        ' A maximum height of 0 leaves the height unlimited, so the label wraps at intMaxTextSize
        ' and grows downward.
        Me.lblText.MaximumSize = New Size(intMaxTextSize, 0)
        Me.lblText.AutoSize = True
        Me.lblText.Text = text
        ' The text 20 px in from the edges, the window sized to it above the buttons.
        Me.lblText.Location = New Point(20, 20)
        ' The width is at least 300 px; the height is the text, 40 px of margin and the button
        ' panel. Example: text at 200 × 34 px over a 60 px panel gives 300 × 134; text 500 px wide
        ' gives 540.
        Me.ClientSize = New Size(Math.Max(300, Me.lblText.PreferredWidth + 40), Me.lblText.PreferredHeight + 40 + Me.pnlButtons.Height)

        messageBoxType = icon
        ' customizeIcon takes precedence when it is given. GetMsgIcon returns Nothing, and pbIcon
        ' is shown only when there is an image.
        Me.img = If(customizeIcon, Me.GetMsgIcon())
        Me.pbIcon.Image = Me.img
        Me.pbIcon.Visible = Me.img IsNot Nothing

        ' The designer's OK and Cancel buttons stay hidden, and every visible button comes from
        ' InitButtons.
        Me.btnOK.Visible = False
        Me.btnCancel.Visible = False
        Dim arrResult() As String
        ' arrResult lists the DialogResult names in button order. OK and any value not listed give
        ' a single OK.
        Select Case buttons
            Case MessageBoxButtons.OKCancel : arrResult = {"OK", "Cancel"}
            Case MessageBoxButtons.YesNo : arrResult = {"Yes", "No"}
            Case MessageBoxButtons.YesNoCancel : arrResult = {"Yes", "No", "Cancel"}
            Case MessageBoxButtons.RetryCancel : arrResult = {"Retry", "Cancel"}
            Case MessageBoxButtons.AbortRetryIgnore : arrResult = {"Abort", "Retry", "Ignore"}
            Case Else : arrResult = {"OK"}
        End Select
        ' Custom texts replace the names shown, but arrResult still supplies the result of each
        ' button InitButtons cannot parse, matched by index.
        If arrButtonText Is Nothing Then arrButtonText = arrResult
        Me.InitButtons(arrButtonText, arrButtonWidth, arrResult)
        ' Button1, Button2 and Button3 are 0, &H100 and &H200, so the integer division gives index
        ' 0, 1 or 2, clamped to the last button. Example: Button3 with two buttons gives Min(2, 1)
        ' = 1.
        Dim intDefault As Integer = Math.Min(CInt(defaultButton) \ &H100, arrButtonText.Length - 1)
        ' Controls(0) is the TableLayoutPanel, the only control InitButtons adds to
        ' panelCustomButtons.
        Dim table As Control = Me.panelCustomButtons.Controls(0)
        ' The chosen button becomes AcceptButton, so pressing Enter clicks it and returns its
        ' DialogResult.
        If table.Controls.Count > intDefault Then Me.AcceptButton = TryCast(table.Controls(intDefault), IButtonControl)

        If Not String.IsNullOrEmpty(strCheckText) Then Me.InitCheckBox(strCheckText, blnChecked)

        ' The link is shown only when there is link text; its URL is kept in the link's Tag for a
        ' click handler to read.
        If Not String.IsNullOrEmpty(linkText) Then
            Me.btnLink.Text = linkText
            Me.btnLink.Tag = linkUrl
            Me.btnLink.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The one-line message of the start window: the text alone, with only the close button.
    ''' </summary>
    Private Sub InitializeStartInMessage(text As String)
        Me.lblText.AutoSize = True
        Me.lblText.Text = text
        ' The width is text plus 60 px, clamped to the form's bounds. Example: with 200 and 400,
        ' text 100 px wide gives 200, text 250 px gives 310, and text 500 px gives 400.
        Me.Width = Math.Max(Me.MinimumSize.Width, Math.Min(Me.MaximumSize.Width, Me.lblText.PreferredWidth + 60))
    End Sub

    ''' <summary>
    ''' The width of the message window on a screen of the given width: at most half of it, and 600.
    ''' </summary>
    Private Function GetWidth(intScreenWidth As Integer) As Integer
        ' Example: a 1366 px screen gives 683, capped at 600; a 1024 px screen gives 512.
        Return Math.Min(600, intScreenWidth \ 2)
    End Function

    Private Shared Function IsDlgAlive(dlg As tbMessageBox) As Boolean
        ' A box that is Nothing and a disposed box both count as closed. ShowForm disposes a modal
        ' box as soon as it returns.
        Return dlg IsNot Nothing AndAlso Not dlg.IsDisposed
    End Function

    Private Sub InitFormSize()

        ' The width from GetWidth is only stored in Tag; the layout is then redone and the label
        ' repainted.
        Me.Tag = GetWidth(Screen.PrimaryScreen.WorkingArea.Width)
        Me.InitLocation()
        Me.lblText.Refresh()
    End Sub

    Private Sub InitLocation()
        ' Resizes can come before InitButtons has run, since InitControls sets ClientSize first,
        ' so the panel may still be Nothing here.
        If Me.panelCustomButtons IsNot Nothing Then
            Dim panelCustomButtons As Control = Me.Controls("panelCustomButtons")
            ' Centres the panel vertically on pnlButtons and horizontally on the form, after
            ' subtracting 40 px from its width. Example: a 400 px client and a 240 px panel give
            ' Left = (400 − 200) / 2 = 100; CInt rounds any half to even.
            panelCustomButtons.Top = CInt(Me.pnlButtons.Top + (Me.pnlButtons.Height - panelCustomButtons.Height) / 2)
            panelCustomButtons.Left = CInt((Me.ClientSize.Width - (panelCustomButtons.Width - 40)) / 2)
        End If
    End Sub

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        ' The panel is re-centred after the base has applied the new font.
        Me.InitLocation()
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        ' The layout is redone on every resize, before the base resize handling runs.
        Me.InitFormSize()
        MyBase.OnResize(e)

    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        ' The layout is redone once more when the box first appears, when its sizes have settled.
        Me.InitFormSize()
        MyBase.OnShown(e)
    End Sub

    Protected Overrides Sub OnPaint(pe As PaintEventArgs)
        MyBase.OnPaint(pe)
    End Sub

    ''' <summary>
    ''' The shown icon is disposed here even when the caller passed it in as customizeIcon, so a
    ''' caller must not use that image after the box closes.
    ''' </summary>
    Protected Overrides Sub OnClosed(e As EventArgs)
        If Me.img IsNot Nothing Then
            Me.img.Dispose()
        End If

        If Me.tmp IsNot Nothing Then
            Me.tmp.Dispose()
        End If

        ' Stops a countdown that has not finished yet, so no tick runs after the form has closed.
        If Me.CountDownTimer IsNot Nothing Then
            Me.CountDownTimer.Stop()
            Me.CountDownTimer.Dispose()
        End If

        MyBase.OnClosed(e)
    End Sub

    Private Sub OnCheckChanged(sender As Object, e As EventArgs)
        ' blnChecked changes only here, in response to the check box; tbChecked reports it.
        Me.blnChecked = Me.cb.Checked
    End Sub

    Private Sub OnLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub OnBottomLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub

    ''' <summary>
    ''' Only the box last passed to ShowForm is closed; any earlier box that is still open is left
    ''' alone.
    ''' </summary>
    Public Shared Sub CloseMe()
        If IsDlgAlive(tbMessageBox.Dlg) Then
            tbMessageBox.Dlg.Close()
            Return
        End If
    End Sub

    ''' <summary>
    ''' The simplest form: a fixed default caption, one OK button, no icon, the first button as
    ''' default, and a modal display.
    ''' </summary>
    Public Shared Overloads Function Show(text As String) As DialogResult
        Return ShowCore(Nothing, text, "AirDroidCast", MessageBoxButtons.OK, tbMessageBoxIcon.none, MessageBoxDefaultButton.Button1, "", False, Nothing)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String) As DialogResult
        Return ShowCore(owner, text, "AirDroidCast", MessageBoxButtons.OK, tbMessageBoxIcon.none, MessageBoxDefaultButton.Button1, "", False, Nothing)
    End Function

    Public Shared Overloads Function Show(text As String, caption As String) As DialogResult
        Return ShowCore(Nothing, text, caption, MessageBoxButtons.OK, tbMessageBoxIcon.none, MessageBoxDefaultButton.Button1, "", False, Nothing)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String) As DialogResult
        Return ShowCore(owner, text, caption, MessageBoxButtons.OK, tbMessageBoxIcon.none, MessageBoxDefaultButton.Button1, "", False, Nothing)
    End Function

    Public Shared Overloads Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
        Return ShowCore(Nothing, text, caption, buttons, tbMessageBoxIcon.none, MessageBoxDefaultButton.Button1, "", False, Nothing)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
        Return ShowCore(owner, text, caption, buttons, tbMessageBoxIcon.none, MessageBoxDefaultButton.Button1, "", False, Nothing)
    End Function

    Public Shared Overloads Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon) As DialogResult
        Return ShowCore(Nothing, text, caption, buttons, icon, MessageBoxDefaultButton.Button1, "", False, Nothing)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, MessageBoxDefaultButton.Button1, "", False, Nothing)
    End Function

    ''' <summary>
    ''' A non-Nothing tag registers the box in TagForms so that CloseForm(tag) can close it. An
    ''' intCountDown of -1 means no countdown.
    ''' </summary>
    Public Shared Function ShowWithTag(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, Optional tag As Object = Nothing, Optional intCountDown As Integer = -1) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, MessageBoxDefaultButton.Button1, "", False, Nothing,
                        tag:=tag, intCountDown:=intCountDown)
    End Function

    Public Shared Overloads Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
        Return ShowCore(Nothing, text, caption, buttons, icon, defaultButton, "", False, Nothing)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, "", False, Nothing)
    End Function

    Public Shared Overloads Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean) As DialogResult
        Return ShowCore(Nothing, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing)
    End Function

    ''' <summary>
    ''' With blnIsShowDialog False, the box opens modeless and the call returns OK at once, leaving
    ''' blnChecked as the caller passed it. OnCloseHandler runs when the box starts to close.
    ''' </summary>
    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton,
                                strCheckText As String, ByRef blnChecked As Boolean, intMaxTextWidth As Integer, Optional blnIsShowDialog As Boolean = True, Optional OnCloseHandler As EventHandler = Nothing) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing,
                        blnIsShowDialog:=blnIsShowDialog, OnCloseHandler:=OnCloseHandler, intMaxTextWidth:=intMaxTextWidth)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String,
                                ByRef blnChecked As Boolean, blnDelFile As Boolean) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing,
                        blnDelFile:=blnDelFile)
    End Function

    Public Shared Overloads Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String) As DialogResult
        Return ShowCore(Nothing, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, arrButtonWidth() As Integer) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText,
                        arrButtonWidth:=arrButtonWidth)
    End Function

    ''' <summary>
    ''' The image overload passes no standard icon and shows the image itself, which OnClosed
    ''' disposes when the box closes.
    ''' </summary>
    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As Image, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, arrButtonWidth() As Integer) As DialogResult
        Return ShowCore(owner, text, caption, buttons, tbMessageBoxIcon.none, defaultButton, strCheckText, blnChecked, arrButtonText,
                        arrButtonWidth:=arrButtonWidth, customizeIcon:=icon)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon,
                                defaultButton As MessageBoxDefaultButton, strCheckText As String,
                                ByRef blnChecked As Boolean, arrButtonText() As String, arrButtonWidth() As Integer, blnIsShowDialog As Boolean, OnCloseHandler As EventHandler) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText,
                        arrButtonWidth:=arrButtonWidth, blnIsShowDialog:=blnIsShowDialog, OnCloseHandler:=OnCloseHandler)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, arrButtonWidth() As Integer, blnIsShowDialog As Boolean, OnCloseHandler As EventHandler, intMaxTextWidth As Integer, Optional tag As Object = Nothing) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText,
                        arrButtonWidth:=arrButtonWidth, blnIsShowDialog:=blnIsShowDialog, OnCloseHandler:=OnCloseHandler, intMaxTextWidth:=intMaxTextWidth, tag:=tag)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, arrButtonWidth() As Integer, strLinkText As String, blnIsShowDialog As Boolean, OnCloseHandler As EventHandler, intMaxTextWidth As Integer, Optional tag As Object = Nothing, Optional linkClick As LinkLabelLinkClickedEventHandler = Nothing) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText,
                        linkText:=strLinkText, arrButtonWidth:=arrButtonWidth, blnIsShowDialog:=blnIsShowDialog, OnCloseHandler:=OnCloseHandler, intMaxTextWidth:=intMaxTextWidth, tag:=tag, linkClick:=linkClick)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, arrButtonWidth() As Integer, strLinkText As String, blnIsShowDialog As Boolean, OnCloseHandler As EventHandler, intMaxTextWidth As Integer, Optional tag As Object = Nothing, Optional linkClick As LinkLabelLinkClickedEventHandler = Nothing, Optional intCountDown As Integer = -1) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText,
                        linkText:=strLinkText, arrButtonWidth:=arrButtonWidth, blnIsShowDialog:=blnIsShowDialog, OnCloseHandler:=OnCloseHandler, intMaxTextWidth:=intMaxTextWidth, tag:=tag, intCountDown:=intCountDown, linkClick:=linkClick)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, arrButtonWidth() As Integer, blnIsShowDialog As Boolean, OnCloseHandler As EventHandler, intMaxTextWidth As Integer, Optional tag As Object = Nothing, Optional intCountDown As Integer = -1) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText,
                        arrButtonWidth:=arrButtonWidth, blnIsShowDialog:=blnIsShowDialog, OnCloseHandler:=OnCloseHandler, intMaxTextWidth:=intMaxTextWidth, tag:=tag, intCountDown:=intCountDown)
    End Function

    Public Shared Overloads Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, imgInMessageBootom As Image) As DialogResult
        Return ShowCore(Nothing, text, caption, buttons, icon, defaultButton, "", False, Nothing,
                        imgInMessageBootom:=imgInMessageBootom)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, imgInMessageBootom As Image) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, "", False, Nothing,
                        imgInMessageBootom:=imgInMessageBootom)
    End Function

    Public Shared Overloads Function Show(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton,
                                strCheckText As String, ByRef blnChecked As Boolean, arrButtonText() As String, imgInMessageBootom As Image, linkInfo As String,
                                linkText As String, linkUrl As String) As DialogResult
        Return ShowCore(owner, text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText,
                        imgInMessageBootom:=imgInMessageBootom, linkInfo:=linkInfo, linkText:=linkText, linkUrl:=linkUrl)
    End Function

    ''' <summary>
    ''' A question with a check box: okText is the text of the first button, blnChecked carries the
    ''' check box's state back.
    ''' </summary>
    Public Shared Function ShowCheckBox(owner As Object, caption As String, text As String, strCheckText As String, okText As String, ByRef blnChecked As Boolean, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
        ' Maps the standard icon onto tbMessageBoxIcon by member name, case-sensitively; if no
        ' name matches, TryParse leaves the enum's default value.
        Dim tbIcon As tbMessageBoxIcon = tbMessageBoxIcon.None
        [Enum].TryParse(icon.ToString(), tbIcon)
        ' The buttons take their names from buttons; okText is not shown.
        Return ShowCore(owner, text, caption, buttons, tbIcon, defaultButton, strCheckText, blnChecked, Nothing)
    End Function

    Public Shared Overloads Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        Return Nothing
    End Function

    ''' <summary>
    ''' Setting DialogResult on a modal box ends its ShowDialog, which closes it; a modeless box
    ''' needs an explicit Close. Nothing happens for a tag that is Nothing or not registered.
    ''' </summary>
    Public Shared Sub CloseForm(ByVal tag As Object)
        Dim f As tbMessageBox = Nothing

        If tag IsNot Nothing AndAlso TagForms.TryGetValue(tag, f) AndAlso f IsNot Nothing Then

            f.DialogResult = DialogResult.Cancel
            If Not f.Modal Then
                f.Close()
            End If
        End If

    End Sub

    Private Shared Function ShowCore(owner As Object, text As String, caption As String, buttons As MessageBoxButtons, icon As tbMessageBoxIcon, defaultButton As MessageBoxDefaultButton, strCheckText As String,
                                     ByRef blnChecked As Boolean, arrButtonText() As String, Optional blnDelFile As Boolean = False, Optional imgInMessageBootom As Image = Nothing,
                                     Optional linkInfo As String = "", Optional linkText As String = "", Optional linkUrl As String = "", Optional arrButtonWidth() As Integer = Nothing, Optional blnIsShowDialog As Boolean = True,
                                     Optional OnCloseHandler As EventHandler = Nothing, Optional intMaxTextWidth As Integer = 600, Optional customizeIcon As Image = Nothing, Optional tag As Object = Nothing, Optional intCountDown As Integer = -1, Optional linkClick As LinkLabelLinkClickedEventHandler = Nothing) As DialogResult

        ' Every Show overload ends up here. The box opens centred on the screen, whatever owner is
        ' passed.
        Dim frm As tbMessageBox = New tbMessageBox(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, blnDelFile, imgInMessageBootom, linkInfo, linkText, linkUrl, arrButtonWidth, intMaxTextWidth, customizeIcon, intCountDown, linkClick) With {
            .StartPosition = FormStartPosition.CenterScreen
        }

        ' The FormClosed handler removes the tag only while it still maps to this box, so a later
        ' box registered under the same tag stays reachable.
        If tag IsNot Nothing Then
            TagForms(tag) = frm
            AddHandler frm.FormClosed, Sub(s, args)
                                           Dim cur As tbMessageBox = Nothing
                                           If TagForms.TryGetValue(tag, cur) AndAlso cur Is frm Then
                                               TagForms.Remove(tag)
                                           End If
                                       End Sub
        End If

        If OnCloseHandler IsNot Nothing Then
            ' The handler runs on FormClosing, before the box closes, and receives the
            ' FormClosingEventArgs as plain EventArgs.
            AddHandler frm.FormClosing, Sub(s, args) OnCloseHandler(s, args)
        End If

        ' blnChecked passes ByRef through ShowForm to the Show overload and then to its caller.
        Dim result As DialogResult = ShowForm(frm, blnChecked, blnIsShowDialog)

        If tag IsNot Nothing AndAlso blnIsShowDialog Then
            TagForms.Remove(tag)
        End If

        Return result

    End Function

    Private Shared Function ShowForm(frm As tbMessageBox, ByRef blnChecked As Boolean, blnIsShowDialog As Boolean) As DialogResult
        Dim result As DialogResult

        ' Dlg is set before showing, so CloseMe can reach this box while it is open.
        tbMessageBox.Dlg = frm

        If blnIsShowDialog Then
            ' ShowDialog blocks until a button, the countdown or a close sets the result.
            ' tbChecked is read before Dispose, because the form is gone afterwards.
            result = frm.ShowDialog()
            blnChecked = frm.tbChecked
            frm.Dispose()
        Else
            ' Show returns at once. A modeless form is disposed by Windows Forms when it closes,
            ' and the caller gets OK without waiting for any button.
            frm.Show()
            result = DialogResult.OK
        End If
        Return result

    End Function
#End Region

End Class
