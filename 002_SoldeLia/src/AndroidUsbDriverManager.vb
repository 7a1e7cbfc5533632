''' <summary>
''' The program's keeper of the phones' USB drivers and of adb: hands a driver that must be
''' downloaded and installed to the window that took it on (DoDriverDownloadInstall), installs a
''' driver, and runs adb commands on this machine.
''' </summary>
Public Class AndroidUsbDriverManager

    Private Shared ReadOnly mManager As New AndroidUsbDriverManager()

    Public Shared ReadOnly Property Manager As AndroidUsbDriverManager
        Get
            Return mManager
        End Get
    End Property

    ''' <summary>Called when a phone's driver must be downloaded and installed; the last window that set it gets the call.</summary>
    Public Property DoDriverDownloadInstall As EventHandler(Of UsbDriverEventArgs)

    Private Sub New()
        AddHandler UsbManager.Manager.DriverDownloadInstall, AddressOf OnDriverDownloadInstall
    End Sub

    Private Sub OnDriverDownloadInstall(sender As Object, e As UsbDriverEventArgs)
        Dim handler As EventHandler(Of UsbDriverEventArgs) = Me.DoDriverDownloadInstall
        If handler IsNot Nothing Then handler(sender, e)
    End Sub

    ''' <summary>Runs adb with the given arguments and returns what it printed; empty when adb cannot be run.</summary>
    Public Function Execute(arguments As String) As String
        Try
            Dim info As New ProcessStartInfo("adb", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
            Using p As Process = Process.Start(info)
                Dim output As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return output
            End Using
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>Downloads and installs the USB driver of the phone.</summary>
    Public Sub Install(dev As UsbDevice)
        dev.DownloadInstallDriver()
    End Sub

End Class
