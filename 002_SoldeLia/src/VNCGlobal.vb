''' <summary>
''' Where one device's mirror is shown: its window and the control that holds the picture. The
''' controls laid over a mirror (device selection, the no-support hint) keep it as their host.
''' </summary>
Public Class VNCHost

    Public Property MainForm As Form

    Public Property Content As Control

End Class

''' <summary>Helpers shared by the mirror windows.</summary>
Public Module VNCGlobal

    ''' <summary>The control over which the overlays of a mirror are laid: the host's window.</summary>
    Public Function GetVNCParent(host As VNCHost) As Object
        Return host.MainForm
    End Function

End Module
