''' <summary>
''' Runs the console program as a separate process under mono, answering its prompts through
''' standard input and checking the printed text. Runs within one test share a working folder, so an
''' address changed in one run is seen by the next.
''' </summary>
Public Class NetConfigTest
    ' The stand-in module keeps its state in the current folder, so each test starts a fresh one.
    Private ReadOnly folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

    ''' <summary>
    ''' Answers are joined with line feeds and input is then closed, so an unanswered prompt reads
    ''' end of input instead of waiting; output is read fully before WaitForExit, so the process
    ''' cannot block on a full pipe.
    ''' </summary>
    Private Function RunConsole(ByVal address As String, ByVal ParamArray answers() As String) As String
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App.exe")
        Dim start As New ProcessStartInfo("mono", """" & exe & """ " & address) With {
            .WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardInput = True,
            .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        start.EnvironmentVariables("LANG") = "C.UTF-8"
        Using console = Process.Start(start)
            console.StandardInput.Write(String.Join(vbLf, answers) & vbLf)
            console.StandardInput.Close()
            Dim output = console.StandardOutput.ReadToEnd()
            console.WaitForExit()
            Return output
        End Using
    End Function

    <Fact>
    Public Sub ShowsTheSettingsAndChangesTheAddress()
        Dim shown = RunConsole("127.0.0.1", "N")
        Assert.Matches("Version:[^\x00\s]", shown)
        Assert.Contains("IP地址:127.0.0.1", shown)
        Assert.Contains("子网掩码:255.255.255.0", shown)
        Assert.Contains("网关:127.0.0.1", shown)
        Assert.Matches("MAC地址:[0-9A-F-]{17}", shown)

        Assert.Contains("修改成功!", RunConsole("127.0.0.1", "Y", "127.0.0.2"))
        ' After the change, the old address no longer connects, while the new one shows 127.0.0.2.
        Assert.Contains("DAME3000_CreateDevice failed", RunConsole("127.0.0.1"))
        Assert.Contains("IP地址:127.0.0.2", RunConsole("127.0.0.2", "N"))
    End Sub

    <Fact>
    Public Sub RefusesAnAddressThatIsNotDotted()
        Assert.Contains("修改失败!", RunConsole("127.0.0.1", "Y", "abc"))
    End Sub
End Class
