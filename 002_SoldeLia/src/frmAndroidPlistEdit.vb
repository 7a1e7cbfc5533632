' A topmost WinForms window that fetches a file from a connected device and shows it in a rich
' text box, with a find panel and helpers for line and column positions. The shared Show method
' keeps one window per device serial and device path in a static dictionary and reuses that window
' while it is still visible; OnClosing removes the entry again. When first shown, the form runs
' DownloadFile, which either loads a local copy it was given or copies the device file into a
' temporary folder through the transfer helpers, guarded by the process-wide
' CurrentDataTransferring flag. Completion callbacks switch back to the UI thread with BeginInvoke
' before they load the file or report a failure. A loading overlay attached during InitControls
' stays up until HideLoading detaches it.
Imports quameVik.CoreFoundation
Imports quameVik.Android
Imports System.ComponentModel
Imports System.Threading

Partial Public Class frmAndroidPlistEdit
    Inherits frmPngBase

    Private _strFileOniPhone As String
    Private _strFileOnPC As String
    Private _iPhone As AirDevice
    Private strTitle As String

    ''' <summary>
    ''' Used as a marker in Me.Tag; OnClosing tests it with Is, so only this same string instance
    ''' counts as a match, not an equal copy.
    ''' </summary>
    Private mstrNotFound As String = "Not Found!"
    Private m_NotFoundMessage As String = "Not Found!"

#Region "Constructor and Initialization"

    ''' <summary>
    ''' Always returns True, whatever path and device are passed.
    ''' </summary>
    Public Shared Function NeedDownload(strFileOniPhone As String, _iPhone As AirDevice) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Shared by every instance and keyed by serial number &amp; "|" &amp; device path, for example
    ''' "SN1|/a/b.plist", so each device and file pair has at most one registered window.
    ''' </summary>
    Private Shared mdicOpenedFiles As Dictionary(Of String, frmAndroidPlistEdit) = New Dictionary(Of String, frmAndroidPlistEdit)()

    Public Overloads Shared Sub Show(ByVal app As quameVik.Components.IApplication, parien As Object, ByVal strFileOniPhone As String, ByVal _iPhone As AirDevice,
                           parent As FrmAndroidFileBase, item As ListViewItem,
                           deleteHandler As Action(Of ListViewItem),
                           Optional strFileOnPC As String = "")
        Dim _frmText As frmAndroidPlistEdit
        ' A registered form that is disposed or hidden is replaced by a new one under the same
        ' key. A visible one is only re-shown, and the deleteHandler passed in this call is not
        ' attached to it.
        If mdicOpenedFiles.ContainsKey(_iPhone.SerialNumber & "|" & strFileOniPhone) Then
            _frmText = mdicOpenedFiles(_iPhone.SerialNumber & "|" & strFileOniPhone)
            If _frmText IsNot Nothing AndAlso Not _frmText.IsDisposed AndAlso _frmText.Visible Then
                _frmText.ShowForm(parien, strFileOniPhone, _iPhone, strFileOnPC)
            Else
                _frmText = New frmAndroidPlistEdit(app, parent, item)
                AddHandler _frmText.OnDeleteSuccess, deleteHandler
                _frmText.ShowForm(parien, strFileOniPhone, _iPhone, strFileOnPC)
                mdicOpenedFiles(_iPhone.SerialNumber & "|" & strFileOniPhone) = _frmText
            End If
        Else
            _frmText = New frmAndroidPlistEdit(app, parent, item)
            AddHandler _frmText.OnDeleteSuccess, deleteHandler
            _frmText.ShowForm(parien, strFileOniPhone, _iPhone, strFileOnPC)
            mdicOpenedFiles(_iPhone.SerialNumber & "|" & strFileOniPhone) = _frmText
        End If

    End Sub

    Public Function GetLineFromChar(ByVal txtBox As RichTextBox, ByVal CharPos As Long) As Long
        '--------------------------------------------
        'Returns:
        ' * Line No: If the character position is valid (>= 0 and within the length of the textbox)
        ' * Zero (0): If the character position is invalid (negative or beyond the end of the textbox)
        '
        'Example: GetLineFromChar(tbText, 40)
        '--------------------------------------------
        On Error GoTo Err_GetLineFromChar
        ' The Win32 EM_LINEFROMCHAR message returns the zero-based index of the line that contains
        ' the character. Any exception jumps to the handler below, which returns 0.
        Return SendMessageAsLng(txtBox.Handle.ToInt32(), EM_LINEFROMCHAR, CharPos, 0)
Exit_GetLineFromChar:
        Exit Function
Err_GetLineFromChar:
        GetLineFromChar = 0
        GoTo Exit_GetLineFromChar
    End Function

    Public Function GetLineCount(txtBox As RichTextBox) As Long
        Return SendMessageAsLng(txtBox.Handle.ToInt32(), EM_GETLINECOUNT, 0&, 0&)
    End Function

    ''' <summary>
    ''' Column is the character position minus the index of the first character on its line. For
    ''' example, if the line containing position 13 starts at index 10, the result is 3, which is
    ''' zero-based.
    ''' </summary>
    Public Function GetColIndex(txtBox As RichTextBox, ByVal Lops As Long) As Long
        ' * Zero (0): If the last position was invalid (negative or beyond the end of the textbox)
        '
        'To get the column number, just add one to the CharPos!       ' Example: Column = GetColIndex(tbText, GetLastPos(tbText) + 1)
        '-------------------------------------------------------------
        On Error GoTo Err_GetColIndex
        Dim LineNo As Long
        LineNo = GetLineFromChar(txtBox, Lops)
        GetColIndex = Lops - SendMessageAsLng(txtBox.Handle.ToInt32(), EM_LINEINDEX, LineNo, 0)
Exit_GetColIndex:
        Exit Function
Err_GetColIndex:
        GetColIndex = 0
        GoTo Exit_GetColIndex

    End Function
#End Region
    Public Event OnDeleteSuccess As Action(Of ListViewItem)


    ''' <summary>
    ''' The list item, application and parent file window are stored for DownloadFile and for the
    ''' mouse flag. m_parent must be set before the form is shown, because DownloadFile calls
    ''' GetSelectedAirFiles on it.
    ''' </summary>
    Public Sub New(app As quameVik.Components.IApplication, parent As FrmAndroidFileBase, item As ListViewItem)

        ' 此调用是设计器所必需的。
        InitializeComponent()
        FileItem = item
        m_app = app
        m_parent = parent

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Private FileItem As ListViewItem
    Private m_app As quameVik.Components.IApplication
    Private m_parent As FrmAndroidFileBase

    Private Sub ShowLoading()
        LoadingPanel.Attach(Me)
        LoadingPanel.Show()
    End Sub

    ''' <summary>
    ''' The window buttons lose animation and tab stops. The text box becomes the main control, and
    ''' the loading overlay is attached before any file is loaded.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()


        btn_close.AllowAnimation = False
        btn_close.AllowTabKey = False

        btn_minimize.AllowAnimation = False
        btn_minimize.AllowTabKey = False

        btn_normal.AllowAnimation = False
        btn_normal.AllowTabKey = False

        Me.TopMost = True
        Me.ctrlMain = Me.rtbShowFile

        ShowLoading()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.ApplyLanguage()
    End Sub

    ''' <summary>
    ''' parien is not used. Because WinForms raises OnShown only on the first display, re-showing a
    ''' reused form does not start another download.
    ''' </summary>
    Public Sub ShowForm(ByVal parien As Object, ByVal strFileOniPhone As String, ByVal _iPhone As AirDevice, Optional strFileOnPC As String = "")
        _strFileOniPhone = strFileOniPhone
        _strFileOnPC = strFileOnPC
        Me._iPhone = _iPhone

        Me.BringToFront()
        Me.Show()

    End Sub

    Private Sub btnSaveToDevice_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ShowSaveSuccess()

    End Sub

    Private Sub HideLoading()
        LoadingPanel.Detach()
    End Sub

    Private Sub ShowSaveFailedNetwork()

    End Sub

    Private Sub ShowSaveFailed()
    End Sub

    Private Sub ShowSaveFailedEncodeNotSupport()
    End Sub

    Private Sub ShowSaveRemotePermissionDenied()
    End Sub

    Private Sub tlbSaveAndClose_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CloseMe()
        Me.Close()
    End Sub

    Private Sub tlbSaveToPC_Click(sender As Object, e As EventArgs)

    End Sub
    Protected Overrides Sub OnClosing(e As CancelEventArgs)
        ' The branch for the NotFound marker also clears Tag. Both branches remove the dictionary
        ' key. _iPhone must already be set by ShowForm, or building the key fails.
        If Me.Tag Is mstrNotFound Then
            If Not mdicOpenedFiles Is Nothing AndAlso mdicOpenedFiles.ContainsKey(_iPhone.SerialNumber & "|" & _strFileOniPhone) Then
                Me.Tag = Nothing
                mdicOpenedFiles.Remove(_iPhone.SerialNumber & "|" & _strFileOniPhone)
            End If
            MyBase.OnClosing(e)
            Return
        End If

        If Not mdicOpenedFiles Is Nothing AndAlso mdicOpenedFiles.ContainsKey(_iPhone.SerialNumber & "|" & _strFileOniPhone) Then
            mdicOpenedFiles.Remove(_iPhone.SerialNumber & "|" & _strFileOniPhone)
        End If
        MyBase.OnClosing(e)
    End Sub

    Private Sub rtbShowFile_SelectionChanged(sender As Object, e As EventArgs)
        Me.SetLineAndColumn()
    End Sub

    ''' <summary>
    ''' When Tag is 1, the first text change is treated as a load: the flag is cleared and Save is
    ''' disabled. Later changes add a single leading "*" to the title, because InStr returns 0 only
    ''' when no "*" is present yet.
    ''' </summary>
    Private Sub rtbShowFile_TextChanged(sender As Object, e As EventArgs)
        If Me.Tag = 1 Then
            Me.Tag = Nothing
            Me.btnSave.Enabled = False
        Else
            If InStr(Me.Text, "*") = 0 Then
                Me.Text = "*" & Me.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter runs the search, and any other key clears the current search state.
    ''' </summary>
    Private Sub txtLookUp_KeyDown(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Enter
                Me.tlbSearch_Click(sender, Nothing)
            Case Else
                Me.tlbSearchClear()
        End Select
    End Sub

    Private Sub tlbReload_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' F3 searches. Escape hides the find panel if it is open and closes the window otherwise.
    ''' Ctrl+F and Alt+F open the same panel with different watermark hints.
    ''' </summary>
    Private Sub PlistEditForm_KeyDown(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.F3
                Me.tlbSearch_Click(sender, e)
            Case Keys.Escape
                If Me.pnlLookUp.Visible Then
                    Me.pnlLookUp.Visible = False
                Else
                    Me.Close()
                End If
            Case Keys.F
                If e.Control Then
                    Me.txtLookUp.WaterMark = LangManager.GetLangByKey(PLangKey.Hint_LookUP)
                    Me.btnCloseLookUp.Image = Global.SoldeLia.My.Resources.Resources.searchclosehover
                    ' Removing the handler before adding it keeps exactly one subscription,
                    ' however often the shortcut is pressed.
                    RemoveHandler Me.btnCloseLookUp.Click, AddressOf Me.btnCloseLookUp_Click
                    AddHandler Me.btnCloseLookUp.Click, AddressOf Me.btnCloseLookUp_Click
                    SetLookUpPanelVisible(True)
                ElseIf e.Alt Then
                    Me.txtLookUp.WaterMark = LangManager.GetLangByKey(PLangKey.Hint_ReplaceWith)
                    Me.btnCloseLookUp.Image = Global.SoldeLia.My.Resources.Resources.searchclosehover
                    RemoveHandler Me.btnCloseLookUp.Click, AddressOf Me.btnCloseLookUp_Click
                    AddHandler Me.btnCloseLookUp.Click, AddressOf Me.btnCloseLookUp_Click
                    SetLookUpPanelVisible(True)
                End If
        End Select
    End Sub
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
    End Sub
    ''' <summary>
    ''' The download starts before the base class raises the Shown event.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        DownloadFile()
        MyBase.OnShown(e)
    End Sub
    Private Sub DownloadFile()
        ' While another transfer is flagged, the method exits if the parent window is still alive.
        ' If the parent is gone, it reports failure and continues.
        If DataTransferManager.CurrentDataTransferring = True Then
            If m_parent Is Nothing OrElse m_parent.IsDisposed Then
                ShowSaveFailed()
            Else
                Exit Sub
            End If
        End If

        ' A missing or disconnected device closes the window without starting a transfer.
        If _iPhone Is Nothing OrElse Not _iPhone.Connected Then
            Dim strMsg As String = vbCrLf & LangManager.GetLangByKey(PLangKey.Msg_ConnectionLost)
            Me.Close()
            Exit Sub
        End If

        ' The process-wide flag is set before the copy starts. Branches that end up with a local
        ' file clear it again.
        DataTransferManager.CurrentDataTransferring = True
        Dim strExt As String = ""
        If String.IsNullOrEmpty(Me._strFileOnPC) Then
            Dim strTempFolder As String = CopyFile2TempFolder(_iPhone.SerialNumber, Me._strFileOniPhone)

            ' The check looks for temp folder\file name, where the file name is the last segment
            ' of the device path.
            If FileIO.FileSystem.FileExists(strTempFolder & "\" & FileIO.FileSystem.GetName(Me._strFileOniPhone)) Then
                DataTransferManager.CurrentDataTransferring = False

                OneKeyTransferMulti(m_parent, _iPhone, m_app, m_parent.GetSelectedAirFiles(), "", False, strTempFolder, Nothing)
                Return
            End If

            ' File does not exist in the temp folder
            DataTransferManager.CurrentDataTransferring = True
            ' DownloadFile itself is passed as the ThreadStart, so if the transfer runs that
            ' callback, the temp-folder check is repeated.
            OneKeyTransferMulti(m_parent, _iPhone, m_app, m_parent.GetSelectedAirFiles(), New ThreadStart(AddressOf DownloadFile))

        Else
            ' When a local path was supplied, nothing is fetched from the device and the file is
            ' loaded directly.
            DataTransferManager.CurrentDataTransferring = False
            LoadFileInForm(_strFileOnPC)
        End If
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' paras is expected to be a KeyValuePair whose Key is the device path and whose Value is the
    ''' local folder. Any other type throws InvalidCastException.
    ''' </summary>
    Private Sub OnOpenTextSuccess(paras As Object)
        OnOpenTextSuccess(CType(paras, KeyValuePair(Of String, String)).Key, CType(paras, KeyValuePair(Of String, String)).Value)
    End Sub
    Private Sub OnOpenTextSuccess(ByVal strFileIniPhone As String, ByVal strFile As String)
        ' The call is marshalled to the UI thread, because callers can run on a transfer thread. A
        ' missing local copy hides the overlay and reports failure.
        BeginInvoke(New MethodInvoker(Sub()
                                          Dim strFileExist As String
                                          strFileExist = strFile & "\" & FileIO.FileSystem.GetName(strFileIniPhone)
                                          If Not FileIO.FileSystem.FileExists(strFileExist) Then
                                              HideLoading()

                                              ShowSaveFailed()
                                          Else
                                              Me.LoadFileInForm(strFileExist)
                                          End If
                                      End Sub))


    End Sub

    Private Sub OnOpenTextFailed(paras As Object)
        BeginInvoke(New MethodInvoker(Sub() HideLoading()))

        ShowSaveFailed()
    End Sub

    ''' <summary>
    ''' The success callback is stored in btnSaveToDevice.Tag for the worker thread. The form is
    ''' disabled and the overlay shown before the thread starts. The return value is True even
    ''' before the save has run.
    ''' </summary>
    Private Function SaveToPhone(successAction As ThreadStart) As Boolean
        Me.btnSaveToDevice.Tag = successAction

        ' SaveToPhoneThread takes an Object, so this is a parameterized thread. Start is called
        ' without an argument, so para is Nothing.
        Dim thdSaveToPhone As Thread = New Thread(AddressOf SaveToPhoneThread)
        Me.Enabled = False
        ShowLoading()
        thdSaveToPhone.Start()
        Return True
    End Function

    Private Sub SaveToPhoneThread(para As Object)

    End Sub

    Private Function SaveToPC(strSavePath As String) As Boolean


        Return True
    End Function
    Private Function CheckIsPlist(strPath As String) As Boolean

        Return True
    End Function
    ''' <summary>
    ''' Returns at once when the given path does not exist.
    ''' </summary>
    Private Sub LoadFileInForm(strFileSource As String)
        If Not FileIO.FileSystem.FileExists(strFileSource) Then
            Return
        End If

    End Sub

    ''' <summary>
    ''' Losing focus closes the find panel, clears its text and hides the save menu.
    ''' </summary>
    Private Sub frmVNC_Deactivate(sender As Object, e As EventArgs)
        If Me.pnlLookUp.Visible Then
            Me.pnlLookUp.Hide()
            Me.txtLookUp.Text = String.Empty
        End If
        If Me.munSave.Visible Then
            Me.munSave.Hide()
        End If

    End Sub
    ''' <summary>
    ''' blnHotKey is ignored; the panel is only made visible.
    ''' </summary>
    Private Sub SetLookUpPanelVisible(Optional blnHotKey As Boolean = False)

        Me.pnlLookUp.Visible = True

    End Sub
    ''' <summary>
    ''' strPath must contain the marker, otherwise IndexOf returns -1 and Substring throws. The
    ''' substring starts at the marker, so only the text after it survives the Replace. For example,
    ''' "x.com.apple.mobile_container_manager.metadata.plist /App" becomes " /App", which is then
    ''' trimmed to "/App".
    ''' </summary>
    Private Function GetiPhoneMobilePath(strPath As String) As String
        ' The characters trimmed are space, tab and two further Unicode space characters given by
        ' code; TrimEnd then strips the trailing ones again.
        Dim strMobilePath As String = strPath.Substring(strPath.IndexOf(".com.apple.mobile_container_manager.metadata.plist", StringComparison.CurrentCultureIgnoreCase)) _
        .Replace(".com.apple.mobile_container_manager.metadata.plist", "").Trim(" "c, vbTab, ChrW(8202), ChrW(8198)).TrimEnd(" "c, ChrW(8198), ChrW(8202))
        strMobilePath = StringHelper.MalformedPath(strMobilePath)
        Return strMobilePath.Trim()
    End Function

    Public Sub DataTransferProgress(e As DataTransferEventArgs)
    End Sub

    Private Sub DoDeleteThread()

    End Sub
    Private Sub ShowErrorMessage(strMsg As String)

    End Sub

#Region "tlbMain"
    Private Sub tlbSearch_Click(sender As Object, e As EventArgs)
    End Sub

#End Region
    Private Sub btnCloseLookUp_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cbxMatchCase_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnCut_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnPaste_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnUndo_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' ShowForm ignores its first argument, so passing the device there has no effect. Because
    ''' strFileOnPC is left at its default, the stored local path is reset to "".
    ''' </summary>
    Private Sub tmrSplash_Tick(sender As Object, e As EventArgs)
        ShowForm(Me._iPhone, Me._strFileOniPhone, Me._iPhone)
    End Sub
    ''' <summary>
    ''' The flag is raised on the parent's controller only while a parent window exists.
    ''' </summary>
    Private Sub rtbShowFile_MouseEnter(sender As Object, e As EventArgs)
        If m_parent IsNot Nothing Then
            m_parent.TheInterface.Controller.IsMouseInEditWindow = True
        End If

    End Sub
End Class
