' Builds a custom message-box form whose options include check text, button captions and widths, a
' bottom image, link strings, a custom icon, a maximum text size and a countdown. The instance
' constructors form a chain: each shorter one fills its missing arguments with Nothing or a fixed
' default and forwards to a longer one, ending at the eighteen-argument constructor. The shared
' Show overloads offer the same options as static calls. Among them are a private full-parameter
' Show and a Show that takes an already built box. Two shared dictionaries keyed by Object are
' common to every instance.
Imports System.Web.HttpUtility
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Threading
Imports quameVik.Components
Imports quameVik.CoreFoundation
Imports quameVik.Android

Public Class tbMessageBox

#Region " Fields "
    ''' <summary>
    ''' Created by a field initializer, so the LinkLabel exists whichever constructor is used, and
    ''' code reading it never meets Nothing.
    ''' </summary>
    Private _lnkShare As New LinkLabel
    Private m_callerOwner As Object

    Private closeTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Remaining count for the countdown; each Tick routed to _countDownTimer_Tick lowers it by
    ''' one.
    ''' </summary>
    Private _countDownSecs As Integer

    Private tbButtons() As tbButton
    Private btnClose As tbButton

    Private _dialogResult As DialogResult

    ''' <summary>
    ''' Starts True, matching the True default of blnIsShowDialog in the Show overloads that take
    ''' it.
    ''' </summary>
    Private _blnShowDialog As Boolean = True
#End Region
#Region " Ctor "
    ''' <summary>
    ''' Fills strCheckText and blnChecked with Nothing, which for a Boolean means False. Because a
    ''' literal is passed ByRef, no caller variable exists to receive a checkbox state from this
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton)
        Call Me.New(text, caption, buttons, icon, defaultButton, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' blnChecked is ByRef here and is passed ByRef to each longer constructor, so the caller's own
    ''' variable reaches the end of the chain.
    ''' </summary>
    Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean)
        Call Me.New(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, Nothing)
    End Sub

    ''' <summary>
    ''' Forwards with Nothing for arrButtonWidth, meaning no button widths are given.
    ''' </summary>
    Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String)
        Call Me.New(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, Nothing)
    End Sub

    ''' <summary>
    ''' Skips to the fifteen-argument constructor. It sets blnDelFile to False and the bottom image,
    ''' the three link strings and customizeIcon to Nothing, while arrButtonWidth passes through
    ''' unchanged.
    ''' </summary>
    Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal arrButtonWidth() As Integer)
        Call Me.New(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, Nothing, Nothing, Nothing, Nothing, Nothing, arrButtonWidth, Nothing)
    End Sub

    ''' <summary>
    ''' Supplies 600 for intMaxTextSize, -1 for intCountDown and Nothing for linkClick. The link
    ''' strings arrive as Nothing when they come from the shorter constructors.
    ''' </summary>
    Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal blnDelFile As Boolean, ByVal imgInMessageBootom As Image, ByVal linkInfo As String, ByVal linkText As String, ByVal linkUrl As String, ByVal arrButtonWidth() As Integer, ByVal customizeIcon As Image)
        Call Me.New(text, caption, buttons, icon, defaultButton, strCheckText, blnChecked, arrButtonText, blnDelFile, imgInMessageBootom, linkInfo, linkText, linkUrl, arrButtonWidth, 600, customizeIcon, -1, Nothing)
    End Sub

    ''' <summary>
    ''' Every other constructor ends here. For example, New(text, caption, MessageBoxButtons.OK,
    ''' icon, MessageBoxDefaultButton.Button1) arrives with no check text, blnChecked False, and no
    ''' button captions or widths. It also gets blnDelFile False, no image, link strings or custom
    ''' icon, intMaxTextSize 600, intCountDown -1 and no link handler.
    ''' </summary>
    Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal blnDelFile As Boolean, ByVal imgInMessageBootom As Image, ByVal linkInfo As String, ByVal linkText As String, ByVal linkUrl As String, ByVal arrButtonWidth() As Integer, ByVal intMaxTextSize As Integer, ByVal customizeIcon As Image, ByVal intCountDown As Integer, ByVal linkClick As LinkLabelLinkClickedEventHandler)

    End Sub
#End Region


    ''' <summary>
    ''' Lowers the count by exactly one per call. How often that happens depends on the timer's
    ''' Interval, which this method doesn't set.
    ''' </summary>
    Private Sub _countDownTimer_Tick(a As Object, c As System.EventArgs)
        _countDownSecs -= 1
    End Sub

    Public Sub ShowSplashBox(ByVal strMsg As String)


    End Sub

    Public Sub CountDownClose(ByVal intCountDownSecs As Integer)


    End Sub
    ''' <summary>
    ''' Hide only sets Visible to False; it neither closes nor disposes the form, so the instance
    ''' and its fields stay usable afterwards.
    ''' </summary>
    Private Sub btnClose_Click(a As Object, c As System.EventArgs)
        Me.Hide()
    End Sub
    Private Function GetMessageBoxIcon() As Image
        Return Nothing
    End Function

    Private Function CreateButton(ByVal strText As String, ByVal fontColor As Color, ByVal bottomImg As Image, ByVal imgState As ImageState, ByVal dialogResult As DialogResult) As tbButton
        Return Nothing
    End Function

    Private Sub btn_Click(a As Object, c As System.EventArgs)


    End Sub


#Region "Paint"

    Private Sub PaintButtons(a() As String, c() As Integer)

    End Sub
    Private Sub PaintText(text As String, blnIsValue As Boolean)


    End Sub
    Private Sub PaintCheck()

    End Sub
    Private Sub PaintCloseButton()


    End Sub

    ''' <summary>
    ''' Like OnResize and OnClosed, this override makes no MyBase call. The base handler therefore
    ''' doesn't run, and handlers attached to the FontChanged, Resize and Closed events are not
    ''' raised through these overrides.
    ''' </summary>
    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)


    End Sub


    Protected Overrides Sub OnResize(e As EventArgs)

    End Sub

    ''' <summary>
    ''' The base call raises the Shown event, so subscribers run before any code added after it in
    ''' this method.
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)


    End Sub
    ''' <summary>
    ''' The base paint runs first and raises Paint, so drawing added after this line appears on top
    ''' of what subscribers drew.
    ''' </summary>
    Protected Overrides Sub OnPaint(pe As PaintEventArgs)
        MyBase.OnPaint(pe)

    End Sub

    Protected Overrides Sub OnClosed(e As EventArgs)


    End Sub

#End Region


#Region "Event Handlers"
    Private Sub chkUseLastMsg_CheckedChanged(a As Object, c As System.EventArgs)


    End Sub
    Private Sub OnLinkClick(a As Object, c As LinkLabelLinkClickedEventArgs)


    End Sub
    Private Sub lnkShare_LinkClicked(a As Object, c As LinkLabelLinkClickedEventArgs)


    End Sub
#End Region
#Region " Show methods "
    Public Shared Sub CloseMe()

    End Sub

    ''' <summary>
    ''' In a function typed DialogResult, Return Nothing yields the enum's zero value,
    ''' DialogResult.None, and each shared Show here returns that.
    ''' </summary>
    Public Shared Function Show(ByVal text As String) As DialogResult
        Return Nothing
    End Function


    ''' <summary>
    ''' owner is typed Object, so any value, Nothing included, compiles as an owner without a
    ''' conversion.
    ''' </summary>
    Public Shared Function Show(ByVal owner As Object, ByVal text As String) As DialogResult
        Return Nothing
    End Function


    Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult
        Return Nothing
    End Function


    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String) As DialogResult
        Return Nothing
    End Function

    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
        Return Nothing
    End Function

    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
        Return Nothing
    End Function

    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon) As DialogResult
        Return Nothing
    End Function


    ''' <summary>
    ''' Takes tbMessageBoxIcon, not the framework's MessageBoxIcon; the four-argument overload lower
    ''' in the class takes the framework type.
    ''' </summary>
    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon) As DialogResult
        Return Nothing
    End Function

    ''' <summary>
    ''' tag defaults to Nothing and intCountDown to -1, the same defaults the private full-parameter
    ''' Show uses.
    ''' </summary>
    Public Shared Function ShowWithTag(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, Optional ByVal tag As Object = Nothing, Optional ByVal intCountDown As Integer = -1) As DialogResult
        Return Nothing
    End Function

#Region "CThruSetChannel"

    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Return Nothing
    End Function


    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Return Nothing
    End Function

    ''' <summary>
    ''' blnChecked is ByRef, so the method can write a value back into the caller's variable rather
    ''' than a copy.
    ''' </summary>
    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean) As DialogResult
        Return Nothing
    End Function

    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean) As DialogResult
        Return Nothing
    End Function

    ''' <summary>
    ''' intMaxTextWidth is required here, although the private Show defaults it to 600.
    ''' blnIsShowDialog defaults to True and OnCloseHandler to Nothing.
    ''' </summary>
    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal intMaxTextWidth As Integer, Optional ByVal blnIsShowDialog As Boolean = True, Optional ByVal OnCloseHandler As EventHandler = Nothing) As DialogResult
        Return Nothing
    End Function


    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal blnDelFile As Boolean) As DialogResult
        Return Nothing
    End Function


    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String) As DialogResult
        Return Nothing
    End Function

    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal arrButtonWidth() As Integer) As DialogResult
        Return Nothing
    End Function


    ''' <summary>
    ''' The only public Show whose icon argument is an Image rather than a tbMessageBoxIcon.
    ''' </summary>
    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As Image, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal arrButtonWidth() As Integer) As DialogResult
        Return Nothing
    End Function

    ''' <summary>
    ''' Unlike the overloads above, blnIsShowDialog and OnCloseHandler are required positional
    ''' arguments here.
    ''' </summary>
    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal arrButtonWidth() As Integer, ByVal blnIsShowDialog As Boolean, ByVal OnCloseHandler As EventHandler) As DialogResult
        Return Nothing
    End Function


    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal arrButtonWidth() As Integer, ByVal blnIsShowDialog As Boolean, ByVal OnCloseHandler As EventHandler, ByVal intMaxTextWidth As Integer, Optional ByVal tag As Object = Nothing) As DialogResult
        Return Nothing
    End Function


    ''' <summary>
    ''' strLinkText sits between arrButtonWidth and blnIsShowDialog, so positional calls must place
    ''' it there. The constructors instead take linkInfo, linkText and linkUrl as three separate
    ''' strings.
    ''' </summary>
    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal arrButtonWidth() As Integer, ByVal strLinkText As String, ByVal blnIsShowDialog As Boolean, ByVal OnCloseHandler As EventHandler, ByVal intMaxTextWidth As Integer, Optional ByVal tag As Object = Nothing, Optional linkClick As LinkLabelLinkClickedEventHandler = Nothing) As DialogResult
        Return Nothing
    End Function
    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal arrButtonWidth() As Integer, ByVal strLinkText As String, ByVal blnIsShowDialog As Boolean, ByVal OnCloseHandler As EventHandler, ByVal intMaxTextWidth As Integer, Optional ByVal tag As Object = Nothing, Optional linkClick As LinkLabelLinkClickedEventHandler = Nothing, Optional intCountDown As Integer = -1) As DialogResult
        Return Nothing
    End Function

    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal arrButtonWidth() As Integer, ByVal blnIsShowDialog As Boolean, ByVal OnCloseHandler As EventHandler, ByVal intMaxTextWidth As Integer, Optional ByVal tag As Object = Nothing, Optional ByVal intCountDown As Integer = -1) As DialogResult
        Return Nothing
    End Function


    ''' <summary>
    ''' imgInMessageBootom comes straight after defaultButton, with no check text and no ByRef
    ''' checkbox state in this overload.
    ''' </summary>
    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal imgInMessageBootom As Image) As DialogResult
        Return Nothing
    End Function

    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal imgInMessageBootom As Image) As DialogResult
        Return Nothing
    End Function

    ''' <summary>
    ''' Passes the link as three separate strings, in the same order as the linkInfo, linkText and
    ''' linkUrl arguments of the fifteen-argument constructor.
    ''' </summary>
    Public Shared Function Show(ByVal owner As Object, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As tbMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal strCheckText As String, ByRef blnChecked As Boolean, ByVal arrButtonText() As String, ByVal imgInMessageBootom As Image, ByVal linkInfo As String, ByVal linkText As String, ByVal linkUrl As String) As DialogResult
        Return Nothing
    End Function

#End Region

    ''' <summary>
    ''' Takes the framework's MessageBoxIcon. A call with a MessageBoxIcon value matches this
    ''' overload exactly, while one with a tbMessageBoxIcon value matches the four-argument overload
    ''' taking that type.
    ''' </summary>
    Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Return Nothing
    End Function
#End Region

    ''' <summary>
    ''' Takes an Object tag, the same type as the dictionary keys and the tag parameter of
    ''' ShowWithTag and the longer Show overloads.
    ''' </summary>
    Public Shared Sub CloseForm(ByVal tag As Object)

    End Sub

    ''' <summary>
    ''' Private, so only code inside tbMessageBox can call it. Its defaults are False for blnDelFile
    ''' and Nothing for the images, button widths, handlers and tag. It also defaults
    ''' intMaxTextWidth to 600, blnIsShowDialog to True and intCountDown to -1.
    ''' </summary>
    Private Shared Function Show(ByVal owner As Object, _
                                    ByVal text As String, _
                                    ByVal caption As String, _
                                    ByVal buttons As MessageBoxButtons, _
                                    ByVal icon As tbMessageBoxIcon, _
                                    ByVal defaultButton As MessageBoxDefaultButton, _
                                    ByVal strCheckText As String, _
                                    ByRef blnChecked As Boolean, _
                                    ByVal arrButtonText() As String, _
                                    Optional ByVal blnDelFile As Boolean = False, _
                                    Optional ByVal imgInMessageBootom As Image = Nothing, _
                                    Optional ByVal linkInfo As String = "", _
                                    Optional ByVal linkText As String = "", _
                                    Optional ByVal linkUrl As String = "", _
                                    Optional ByVal arrButtonWidth() As Integer = Nothing, _
                                    Optional ByVal blnIsShowDialog As Boolean = True, _
                                    Optional ByVal OnCloseHandler As EventHandler = Nothing, _
                                    Optional ByVal intMaxTextWidth As Integer = 600, _
                                    Optional ByVal customizeIcon As Image = Nothing, _
                                    Optional ByVal tag As Object = Nothing, Optional intCountDown As Integer = -1, _
                                    Optional ByVal linkClick As LinkLabelLinkClickedEventHandler = Nothing) As DialogResult


        Return Nothing
    End Function

    ''' <summary>
    ''' Takes an already constructed box plus the ByRef checkbox state and blnDelFile, so every
    ''' other setting comes from that box's constructor rather than from arguments.
    ''' </summary>
    Private Shared Function Show(ByVal frm As tbMessageBox, ByRef blnChecked As Boolean, ByVal blnDelFile As Boolean) As DialogResult


        Return Nothing
    End Function

#Region " Fields "
    ''' <summary>
    ''' Shared, so one pair of dictionaries serves every tbMessageBox instance. A Dictionary rejects
    ''' Nothing as a key and throws on Add with a duplicate key, whereas assigning through the
    ''' indexer replaces the existing entry.
    ''' </summary>
    Private Shared dicMessageBox As New Dictionary(Of Object, tbMessageBox)
    Private Shared dicMessageQueue As New Dictionary(Of Object, tbMessageBox)
#End Region
End Class
