' Carries a progress snapshot for importing one local file to a device: per-file and total byte
' counters plus display style and text. The constructor records both sizes and starts both
' transferred counters at zero.
Imports quameVik.CoreFoundation
Imports quameVik.CoreFoundation.Devices

Public Class ImportProgressArgs
    Public Type As ImportType
    Public LocalFileName As String
    ''' <summary>
    ''' These Integer counters cannot hold sizes above Integer.MaxValue.
    ''' </summary>
    Public CurrentFileTransfer As Integer
    Public CurrentFileLength As Integer
    Public TotalFileSize As Integer
    Public TotalFileTransfer As Integer
    Public Device As IDevice
    Public ProgressStyle As ProgressStyle
    Public ProgressString As String
    Public Sub New(ByVal device As IDevice, ByVal type As ImportType, ByVal fileName As String,
                   ByVal curSize As Integer, ByVal totalSize As Integer)
        Me.Device = device
        Me.LocalFileName = fileName
        Me.Type = type
        Me.CurrentFileTransfer = 0
        Me.CurrentFileLength = curSize
        Me.TotalFileSize = totalSize
        Me.TotalFileTransfer = 0
    End Sub

End Class
