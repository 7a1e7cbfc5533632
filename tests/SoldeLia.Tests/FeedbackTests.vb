''' <summary>
''' Feedback: one feedback window at a time, whose page address carries the account and
''' the language; its close button closes it. The page's server is a setting (service_server in the
''' server settings file), pointed here at a port of 127.0.0.1 where nothing listens.
''' </summary>
<TestFixture>
Public Class FeedbackTests

    <Test>
    Public Sub OneFeedbackWindowOpensThePageForTheAccount()
        Dim cfg As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "xy2Cfg.xml")
        Dim shipped As String = IO.File.ReadAllText(cfg)
        Dim server As String = "127.0.0.1:" & FreePort()
        IO.File.WriteAllText(cfg, shipped.Replace("</root>", "<service_server>" & server & "</service_server></root>"))
        AirSetting.LoadDomainName(True)
        Dim f As Form = Nothing
        Try
            SoldeLia.frmFeedback.ShowFeedback("amy@example.com")
            SoldeLia.frmFeedback.ShowFeedback("bob@example.com")
            Application.DoEvents()
            Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(x) TypeOf x Is SoldeLia.frmFeedback).ToList()
            Assert.AreEqual(1, open.Count, "a second call opened a second window")
            f = open(0)
            Dim browser As Object = Find(f, "ChromiumWebBrowser")
            Dim url As String = browser.Address
            StringAssert.StartsWith("https://" & server & "/app/feedback.html?src=desktoperror", url)
            StringAssert.Contains("&phone=amy%40example.com", url)
            StringAssert.Contains("&lang=", url)

            CType(f.Controls.Find("btnclose", True)(0), Button).PerformClick()
            Application.DoEvents()
            Assert.IsTrue(f.IsDisposed OrElse Not f.Visible, "close leaves the window open")
        Finally
            If f IsNot Nothing AndAlso Not f.IsDisposed Then f.Close()
            IO.File.WriteAllText(cfg, shipped)
        End Try
    End Sub

    <Test>
    Public Sub FeedbackButtonOfTheMainWindowOpensThePageForTheSignedInAccount()
        SoldeLia.Master.User = New AirUser With {.Account = "amy@example.com"}
        Dim center As SoldeLia.frmMsgCenter = Nothing
        Try
            center = MainWindowTests.OpenMain()
            CType(center.Controls.Find("btnFeedBackLeft", True)(0), Button).PerformClick()
            Dim browser As Object = Find(Application.OpenForms.OfType(Of SoldeLia.frmFeedback)().First(), "ChromiumWebBrowser")
            StringAssert.Contains("&phone=amy%40example.com", browser.Address)
        Finally
            MainWindowTests.Done(center)
        End Try
    End Sub

    Friend Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Private Shared Function Find(parent As Control, typeName As String) As Control
        For Each c As Control In parent.Controls
            If c.GetType().Name = typeName Then Return c
            Dim inner As Control = Find(c, typeName)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

End Class
