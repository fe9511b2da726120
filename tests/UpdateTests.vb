' The update check, answered by the update server's stand-in on the port that http_proxy
' names.
Public Class UpdateTests
    Inherits ProgramTest

    ''' <summary>
    ''' Started per test instance and closed in Dispose after the server is killed.
    ''' </summary>
    Private ReadOnly form As Form1 = StartProgram()
    Private server As Process
    ''' <summary>
    ''' Set when EnabledChanged fires on a thread other than the form's, where InvokeRequired is
    ''' True.
    ''' </summary>
    Private buttonSetElsewhere As Boolean

    Public Sub New()
        ' The update button is on TabPage2.
        OnUi(form, Sub() form.TabControl1.SelectedTab = form.TabPage2)
        AddHandler form.ButtonUpdates.EnabledChanged, Sub() buttonSetElsewhere = buttonSetElsewhere Or form.InvokeRequired
    End Sub

    Private Sub StartServer(ByVal latest As String)
        ' The port comes from http_proxy, so the program's requests reach this server as its
        ' proxy. The arguments follow UpdateServer.Main's order: port, latest version, download
        ' address.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(Application.StartupPath, "UpdateServer.exe") & """ " & _
            New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port & " " & latest & " http://www.vendorix.example/download/tr.exe")
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        server = Process.Start(start)
        ' Reading the first line waits until the server is listening, so the click cannot come
        ' before it.
        server.StandardOutput.ReadLine() ' listening
    End Sub

    Public Overrides Sub Dispose()
        ' Only tests that call StartServer have a server to kill.
        If server IsNot Nothing Then server.Kill()
        CloseProgram(form)
        MyBase.Dispose()
    End Sub

    <Fact>
    Public Sub UpdateCheckSaysWhetherANewerVersionIsOut()
        StartServer("1.0.0.0")
        Assert.Equal("Thumbs Remover - no new update available: No new update found, you are already using the latest version available.", _
                     ClickAnswering(form, Sub() form.ButtonUpdates.PerformClick(), "OK"))
        WaitUntil(Function() form.ButtonUpdates.Enabled)
        server.Kill()
        ' Waiting for exit frees the port for the next server.
        server.WaitForExit()

        ' 1001 is greater than 1000, so the server answers with the download address.
        StartServer("1.0.0.1")
        Assert.Equal("Thumbs Remover - new update available: A new update is available for this software, do you want to download it now?" & vbLf & _
                     "You can install the update right after the download or later on.", _
                     ClickAnswering(form, Sub() form.ButtonUpdates.PerformClick(), "No"))
        WaitUntil(Function() form.ButtonUpdates.Enabled)
        Assert.False(buttonSetElsewhere) ' the check sets the button on the form's own thread
    End Sub

    <Fact>
    Public Sub UpdateCheckWithoutAnAnswerSaysSoAndCanBeTriedAgain()
        ' No server is started, so nothing answers on the proxy port; the button must come back
        ' enabled with its usual text.
        Assert.Equal("Thumbs Remover - connection error: There was an error during the update search procedure, check that you are properly connected to Internet and then try again.", _
                     ClickAnswering(form, Sub() form.ButtonUpdates.PerformClick(), "OK"))
        WaitUntil(Function() form.ButtonUpdates.Enabled)
        Assert.Equal("Check for updates online", form.ButtonUpdates.Text)
    End Sub

End Class
