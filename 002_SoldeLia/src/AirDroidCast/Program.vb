' Starts the cast application: it sets DPI awareness, exits if another instance is reported, reads
' sender mode and auto-run from the first argument, loads the domain setting and runs the login
' window as the message loop.
Imports SoldeLia
Imports quameVik
Imports quameVik.CoreFoundation
Imports quameVik.Components
Imports quameVik.Android

Namespace Global.AirDroidCast
Module Program

    ''' <summary>
    ''' 应用程序的主入口点。
    ''' </summary>
    <STAThread()> _
    Sub Main(ByVal args As String())

        CoreModule.MyRegistry.SetDpiAwareness(CoreModule.DpiAwareness.System_Aware)
        Dim executing As String = System.Windows.Forms.Application.ExecutablePath
        If AirHelper.CheckExistOtherInstance(executing) Then
            Common.DoSendMessage(Nothing, "Window_LongTitle", "Window_LongNote")
            Exit Sub
        End If

        ' The first argument "-CastSender" starts the sender mode, which shares this PC's screen.
        If args.Length > 0 AndAlso String.Equals(args(0), "-" & RunType.CastSender.ToString(), StringComparison.InvariantCultureIgnoreCase) Then Folder.AppType = RunType.CastSender
        AirSetting.LoadDomainName(False)

#If AIRDROID Then
        ' Only args(0) is tested, so "-CastSender -autorun" selects sender mode but leaves
        ' auto-run off.
        If args.Length > 0 AndAlso String.Equals(args(0), "-autorun", StringComparison.InvariantCultureIgnoreCase) Then
            SoldeLia.frmLogin.IsAutoRun = True
        End If
#End If
        CoreModule.DpiAwareScreen.Instance.SetPerMonitorDPIAware()
        ' This is the same string sent by DoSendMessage when a second instance starts, so the two
        ' must stay equal.
        SoldeLia.frmLogin.BroadcastWindowName = "Window_LongTitle"
        Application.Run(New SoldeLia.frmLogin)

    End Sub

End Module
End Namespace
