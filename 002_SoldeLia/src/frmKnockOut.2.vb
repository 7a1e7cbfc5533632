' Shows a selection dialog whose title depends on the AirKnockOutType given to the constructor and
' whose OK and Cancel buttons set DialogResult. SetInterface picks the localized title from
' FormType, so FormType must be set before it runs. InitControls wires the button, key and resize
' handlers and localizes the button captions. Resizing btnOK clips it to a rounded rectangle.
Imports System.Drawing.Drawing2D, Helper

Public Class frmKnockOut
    Inherits frmPngBase
    Public ReadOnly Property FormType As AirKnockOutType
    Public Sub New(knockoutType As AirKnockOutType)
        InitializeComponent()
        Me.FormType = knockoutType
    End Sub

    Protected Overrides Sub SetInterface()

        ' Each title is looked up by its text key together with the form's name. A type with no
        ' Case here leaves Text unchanged.
        Select Case Me.FormType
            Case AirKnockOutType.SELECT_PICTURE
                Me.Text = LangMager.GetValue("Chọn ảnh", Me.Name)
            Case AirKnockOutType.SELECT_VIDEO
                Me.Text = LangMager.GetValue("Chọn video", Me.Name)
            Case AirKnockOutType.SELECT_MUSIC
                Me.Text = LangMager.GetValue("Chọn nhạc", Me.Name)
            Case AirKnockOutType.SELECT_DOCUMENT
                Me.Text = LangMager.GetValue("Chọn tài liệu", Me.Name)
            Case AirKnockOutType.SELECT_FILE
                Me.Text = LangMager.GetValue("Chọn file", Me.Name)
            Case AirKnockOutType.SELECT_VCARD
                Me.Text = LangMager.GetValue("Chọn vcard", Me.Name)
            Case AirKnockOutType.SELECT_BACKUP_FILE
                Me.Text = LangMager.GetValue("Chọn file backup", Me.Name)
            Case AirKnockOutType.SELECT_FOLDER
                Me.Text = LangMager.GetValue("Chọn thư mục", Me.Name)
        End Select
    End Sub

    Protected Overrides Sub InitControls()
        AddHandler lnkMsg.LinkClicked, AddressOf lnkMsg_LinkClicked
        AddHandler btnCancel.Click, AddressOf btnCancel_Click
        AddHandler btnOK.Click, AddressOf btnOK_Click
        AddHandler btnmini.Click, AddressOf btnmini_Click
        AddHandler Me.KeyDown, AddressOf frmKnockOut_KeyDown
        AddHandler btnOK.Resize, AddressOf btnOK_Resize

        Me.btnOK.Text = LangMager.GetValue("Đồng ý", Me.Name)
        Me.btnCancel.Text = LangMager.GetValue("Không", Me.Name)
    End Sub

    Private Sub lnkMsg_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnmini_Click(sender As Object, e As EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Each branch first calls the click handler and then overwrites its result, so Escape closes
    ''' with No rather than Cancel and Enter closes with Yes rather than OK.
    ''' </summary>
    Private Sub frmKnockOut_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyValue = Keys.Escape Then
            Me.btnCancel_Click(Nothing, Nothing)
            Me.DialogResult = DialogResult.No
            Me.Close()
        ElseIf e.KeyValue = Keys.Enter Then
            Me.btnOK_Click(Nothing, Nothing)
            Me.DialogResult = DialogResult.Yes
            Me.Close()
        End If
    End Sub
    Private Sub btnOK_Resize(sender As Object, e As EventArgs)
        Dim crc As Region = New Region(New Rectangle(0, 0, Me.btnOK.Width, Me.btnOK.Height))
        Dim rectangle4 As Rectangle = New Rectangle(0, 0, Me.btnOK.Width, Me.btnOK.Height)
        ' Round is a corner radius, so f is the arc diameter. For a 100x30 button with Round 5, f
        ' is 10, and the top-right arc starts at x = 90.
        Dim f As Single = Me.btnOK.Round * 2.0F
        Using path As GraphicsPath = New GraphicsPath()
            ' The arcs go clockwise from the top-left corner. CloseAllFigures joins them with
            ' straight edges into one rounded outline.
            path.AddArc(rectangle4.X, rectangle4.Y, f, f, 180.0F, 90.0F)
            path.AddArc(rectangle4.X + rectangle4.Width - f, rectangle4.Y, f, f, 270.0F, 90.0F)
            path.AddArc(rectangle4.X + rectangle4.Width - f, rectangle4.Y + rectangle4.Height - f, f, f, 0.0F, 90.0F)
            path.AddArc(rectangle4.X, rectangle4.Y + rectangle4.Height - f, f, f, 90.0F, 90.0F)
            path.CloseAllFigures()
            crc.Dispose()
            crc = New Region(path)
        End Using

        ' The previous region is disposed only after the new one is assigned, and never when it is
        ' the same object.
        Dim oldRegion As Region = Me.btnOK.Region
        Me.btnOK.Region = crc
        If oldRegion IsNot Nothing AndAlso oldRegion IsNot crc Then oldRegion.Dispose()

    End Sub
End Class
