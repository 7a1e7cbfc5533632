''' <summary>
''' The views of the USB device guide (frmNotifyView.SetView).
''' </summary>
Public NotInheritable Class BootstrapURL

    Private Sub New()
    End Sub

    Public Enum ReisterView
        Running
        KnowHowToEnableDebugMode
        HasEnableDebuMode
    End Enum

End Class
