' Each test starts locis.exe as a process of its own in a temp folder, beside the COMET.EXE stand-in
' and a COMET.INI that the test writes, under the X display that the test command gives.
Public Class LocisTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private locis As Process

    Private Sub StartLocis(ini As String, Optional switches As String = "")
        Directory.CreateDirectory(folder)
        Dim built = Path.GetDirectoryName(New Uri(GetType(LocisTests).Assembly.CodeBase).LocalPath)
        For Each name In {"locis.exe", "COMET.EXE"}
            File.Copy(Path.Combine(built, name), Path.Combine(folder, name))
        Next
        File.WriteAllText(Path.Combine(folder, "COMET.INI"), ini)
        Dim info As New ProcessStartInfo("mono", "locis.exe " + switches) With {.WorkingDirectory = folder, .UseShellExecute = False}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        locis = Process.Start(info)
    End Sub

    Private Function Xdotool(args As String) As String
        Dim info As New ProcessStartInfo("timeout", "20 xdotool " + args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using run = Process.Start(info)
            Dim output = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Return output
        End Using
    End Function

    ' Clicks a window-relative point of locis's window, as measured under Xvfb with Debian's fonts.
    Private Sub Click(x As Integer, y As Integer, Optional count As Integer = 1)
        Dim window = Xdotool("search --sync --name L.o.c.i.s").Split(vbLf(0))(0)
        Assert.NotEqual("", window)
        Threading.Thread.Sleep(500)
        Xdotool($"mousemove --window {window} {x} {y} click --repeat {count} --delay 80 1")
    End Sub

    Private Function CometLog() As String
        Dim log = Path.Combine(folder, "COMET.LOG")
        For wait = 1 To 50
            If File.Exists(log) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Threading.Thread.Sleep(200)
        Return File.ReadAllText(log).Trim()
    End Function

    <Fact>
    Public Sub CancelQuitsWithoutStartingComet()
        StartLocis("NAME=PROG1;")
        Click(700, 75)
        Assert.True(locis.WaitForExit(10000))
        Threading.Thread.Sleep(1000)
        Assert.False(File.Exists(Path.Combine(folder, "COMET.LOG")))
    End Sub

    <Fact>
    Public Sub DoubleClickStartsCometWithTheChosenName()
        ' Lines 21 to 25: NAME= on odd and even lines, one that is not NAME, one name over 8 characters.
        Dim lines = Enumerable.Range(1, 20).Select(Function(n) If(n = 3, "NAME=EARLY;", $"LINE{n}={n}")).ToList()
        lines.AddRange({"NAME=alpha;", "NAME=bravo;", "PATH=C:\COMET", "NAME=charlie;", "name=deltaechofox;"})
        StartLocis(String.Join(vbCrLf, lines))
        Click(100, 74 + 14 * 3, 2)
        Assert.Equal("/HIDE /PN=DELTAECH", CometLog())
        Assert.True(locis.WaitForExit(10000))
    End Sub

    <Fact>
    Public Sub SwitchIsHandedOnToComet()
        StartLocis("NAME=PROG1;", "/run")
        Assert.Equal("/RUN /HIde", CometLog())
        Assert.False(locis.HasExited)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If locis IsNot Nothing AndAlso Not locis.HasExited Then locis.Kill()
        Directory.Delete(folder, True)
    End Sub
End Class
