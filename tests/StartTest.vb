''' <summary>
''' The start and its tip, on the real program as a user starts it (minifly.exe under Mono), clicked
''' with xdotool.
''' </summary>
Public Class StartTest
    Private Shared Function Xdotool(ByVal args As String) As String
        Dim info As New ProcessStartInfo("timeout", "20 xdotool " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    <Fact>
    Public Sub FirstStartShowsTheTipAndItsBoxStoresStartTip()
        Dim data As String = Path.Combine(Path.GetTempPath(), "minifly-start-" & Guid.NewGuid().ToString("N"))
        Dim ini As String = Path.Combine(data, "minifly", "config.ini")
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "minifly.exe") & """") With {.UseShellExecute = False}
        info.EnvironmentVariables("XDG_DATA_HOME") = data
        ' Lets the runner's own windows (MouseTest's tip) finish closing, so the search finds the program's tip.
        OnUi(AddressOf Application.DoEvents)
        Using program As Process = Process.Start(info)
            Try
                Dim tip As String = Xdotool("search --sync --onlyvisible --name ""^startup""").Split(CChar(vbLf)).First()
                Assert.NotEqual("", tip)
                Assert.True(Directory.Exists(Path.GetDirectoryName(ini)))
                ' 下次不再提示 sits at the bottom left of the tip and 知道了 at its bottom right.
                Dim size() As String = Xdotool("getwindowgeometry " & tip).Split(" "c).Last().Split("x"c)
                Xdotool("mousemove --window " & tip & " 40 " & (CInt(size(1)) - 25) & " click 1")
                Xdotool("mousemove --window " & tip & " " & (CInt(size(0)) - 73) & " " & (CInt(size(1)) - 23) & " click 1")
                Dim waited As Integer = 0
                Do Until (File.Exists(ini) AndAlso File.ReadAllText(ini).Contains("StartTip=1")) OrElse waited > 15000
                    Threading.Thread.Sleep(200)
                    waited += 200
                Loop
                Assert.Contains("StartTip=1", File.ReadAllText(ini))
                Threading.Thread.Sleep(1000)
                Assert.Equal("", Xdotool("search --onlyvisible --name ""^startup"""))
                Assert.False(program.HasExited)
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub
End Class
