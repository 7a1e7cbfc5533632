''' <summary>
''' Re-raises the button single-clicks as OnFinished and OnCancel, with this control as sender.
''' </summary>
Public Class ucRecordingVoice
    Public Event OnFinished As EventHandler
    Public Event OnCancel As EventHandler

    Public Sub New()
        InitializeComponent()
        ' Captions come from the inherited mLanguage, and the base constructor runs before this
        ' body, so mLanguage must already be usable here.
        btnFinish.Text = MyBase.mLanguage.GetString("Common_Finish")
        btnCancel.Text = MyBase.mLanguage.GetString("Common_Cancel")
        ' The handlers are attached once per instance, in the constructor.
        AddHandler Me.btnFinish.SingleClick, AddressOf Me.ucRecordingVoice_OnFinished
        AddHandler Me.btnCancel.SingleClick, AddressOf Me.ucRecordingVoice_OnCancel
    End Sub

    Private Sub ucRecordingVoice_OnFinished(sender As Object, e As EventArgs)
        ' The button's sender and event arguments are dropped.
        RaiseEvent OnFinished(Me, EventArgs.Empty)
    End Sub

    Private Sub ucRecordingVoice_OnCancel(sender As Object, e As EventArgs)
        RaiseEvent OnCancel(Me, EventArgs.Empty)
    End Sub

End Class
