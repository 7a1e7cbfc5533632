Imports System.IO
Imports System.Threading

''' <summary>
''' The start: the program opens its sign-in window, and a second copy only signals the first.
''' </summary>
<TestFixture>
Public Class StartTests

    <Test>
    Public Sub LoginWindowOpensWithItsFields()
        Using f As New SoldeLia.frmLogin()
            f.Show()
            Application.DoEvents()
            Assert.IsTrue(f.Visible)
            Dim user As TextBox = CType(f.Controls.Find("txtUserName", True)(0), TextBox)
            Dim pwd As TextBox = CType(f.Controls.Find("txtPassword", True)(0), TextBox)
            Dim btn As Control = f.Controls.Find("btnLogin", True)(0)
            Assert.IsTrue(user.Visible AndAlso pwd.Visible AndAlso btn.Visible AndAlso btn.Enabled)
            Assert.IsTrue(pwd.UseSystemPasswordChar, "the password is shown")
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Two copies started from the program's own entry: one keeps running, the other ends by itself
    ''' at once (normally the second, which finds the first running and only signals it).
    ''' </summary>
    <Test>
    Public Sub OnlyOneCopyKeepsRunning()
        Dim exe As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "SoldeLia.exe")
        Dim first As Process = StartProgram(exe)
        Thread.Sleep(5000)
        Dim second As Process = StartProgram(exe)
        Try
            Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
            While Not first.HasExited AndAlso Not second.HasExited AndAlso DateTime.Now < deadline
                Thread.Sleep(200)
            End While
            Dim ended As Process = If(second.HasExited, second, first)
            Dim running As Process = If(second.HasExited, first, second)
            Assert.IsTrue(ended.HasExited, "both copies kept running")
            Assert.AreEqual(0, ended.ExitCode)
            Thread.Sleep(3000)
            Assert.IsFalse(running.HasExited, "no copy kept running")
        Finally
            For Each p As Process In {first, second}
                If Not p.HasExited Then p.Kill()
            Next
        End Try
    End Sub

    Private Shared Function StartProgram(exe As String) As Process
        Dim info As New ProcessStartInfo("mono", """" & exe & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        Dim p As Process = Process.Start(info)
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

End Class
