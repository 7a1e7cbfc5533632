''' <summary>
''' The window of files received from a phone: it opens when a phone sends one (Watch) and lists
''' each with its progress and where it was saved. The Shared Close closes the open one, if any.
''' </summary>
Public Class frmFileReceive
    Inherits tbBaseGuiForm

    Private Shared mCurrent As frmFileReceive
    Private Shared mContext As Threading.SynchronizationContext

    Public Sub New()
        Me.InitializeComponent()
        Me.Text = GetMultiLanguage("file_receive_caption", "Received files")
        mCurrent = Me
    End Sub

    ''' <summary>Opens the window for the files that the socket's phones send; called on the window thread.</summary>
    Public Shared Sub Watch(socket As AirSocket)
        mContext = If(Threading.SynchronizationContext.Current, New WindowsFormsSynchronizationContext())
        RemoveHandler socket.FileMsg, AddressOf OnFileMsg
        AddHandler socket.FileMsg, AddressOf OnFileMsg
    End Sub

    Private Shared Sub OnFileMsg(sender As Object, e As AirFileArgs)
        If e.IsSend OrElse e.MsgType <> AirFileMsg.Transfer OrElse mContext Is Nothing Then Return
        mContext.Post(Sub(o)
                          If mCurrent Is Nothing OrElse mCurrent.IsDisposed Then
                              Dim frm As New frmFileReceive()
                              frm.Show()
                          End If
                          mCurrent.ShowFile(e)
                      End Sub, Nothing)
    End Sub

    ''' <summary>The file's row: its name, device, progress, and where it was saved once done.</summary>
    Public Sub ShowFile(e As AirFileArgs)
        Dim row As ListViewItem = lvwFiles.Items.Cast(Of ListViewItem).FirstOrDefault(Function(r) r.Tag Is e)
        If row Is Nothing Then
            row = lvwFiles.Items.Add(e.FileName)
            row.Tag = e
            row.SubItems.AddRange({If(e.Device Is Nothing, "", e.Device.Name), "", ""})
        End If
        row.SubItems(2).Text = e.Progress & "%"
        row.SubItems(3).Text = If(Not e.IsFinal, quameVik.CoreFoundation.Utility.FormatFileSize(e.RecieveSize) & " / " & quameVik.CoreFoundation.Utility.FormatFileSize(e.TotalSize),
                                  If(e.Status = quameVik.CoreFoundation.TaskState.DownloadSucceed, e.FilePath, GetMultiLanguage("file_receive_failed", "failed")))
    End Sub

    Public Shared Shadows Sub Close()
        Dim frm As frmFileReceive = mCurrent
        mCurrent = Nothing
        If frm Is Nothing OrElse frm.IsDisposed Then Return
        If frm.InvokeRequired Then
            frm.BeginInvoke(New MethodInvoker(Sub() CType(frm, Form).Close()))
        Else
            CType(frm, Form).Close()
        End If
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        If mCurrent Is Me Then mCurrent = Nothing
        MyBase.OnFormClosed(e)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmFileReceive
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.Columns.Add("File", 140)
        Me.lvwFiles.Columns.Add("From", 90)
        Me.lvwFiles.Columns.Add("Progress", 60)
        Me.lvwFiles.Columns.Add("Saved as", 260)
        Me.Controls.Add(Me.lvwFiles)
        Me.ClientSize = New System.Drawing.Size(560, 300)
        Me.Name = "frmFileReceive"
        Me.ResumeLayout(False)
    End Sub

    Private lvwFiles As System.Windows.Forms.ListView

End Class
