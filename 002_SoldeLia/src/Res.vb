' The text resources the USB connection windows read as Res.X. Each is the entry "Res.X" of
' My/Resources/Resources.resx, where it stands as an empty placeholder.
Friend NotInheritable Class Res

    Private Shared Function GetText(name As String) As String
        Return My.Resources.ResourceManager.GetString("Res." & name, My.Resources.Culture)
    End Function

    Friend Shared ReadOnly Property [Close]() As String
        Get
            Return GetText("Close")
        End Get
    End Property

    Friend Shared ReadOnly Property [FontFamilys]() As String
        Get
            Return GetText("FontFamilys")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBConnectingButton]() As String
        Get
            Return GetText("USBConnectingButton")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBConnectingHint]() As String
        Get
            Return GetText("USBConnectingHint")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBConnectingTitle]() As String
        Get
            Return GetText("USBConnectingTitle")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBHowOpenUsbDebug]() As String
        Get
            Return GetText("USBHowOpenUsbDebug")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBRetryButton]() As String
        Get
            Return GetText("USBRetryButton")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBRetryHint1]() As String
        Get
            Return GetText("USBRetryHint1")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBRetryHint2]() As String
        Get
            Return GetText("USBRetryHint2")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBRetryHint3]() As String
        Get
            Return GetText("USBRetryHint3")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBRetryHint4]() As String
        Get
            Return GetText("USBRetryHint4")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBRetryHint5]() As String
        Get
            Return GetText("USBRetryHint5")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBRetryTitle]() As String
        Get
            Return GetText("USBRetryTitle")
        End Get
    End Property

    Friend Shared ReadOnly Property [USBUsbDebugOff]() As String
        Get
            Return GetText("USBUsbDebugOff")
        End Get
    End Property

End Class
