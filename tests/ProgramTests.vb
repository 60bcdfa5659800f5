''' <summary>
''' Runs the built program in a process of its own, as the README's start command does, with
''' stubs/ first on PATH, and clicks its controls as X windows found by their text.
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    ReadOnly program As Process

    Sub New()
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        Dim start As New ProcessStartInfo("mono", "part.exe") With {.WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True}
        start.EnvironmentVariables("PATH") = IO.Path.GetFullPath(IO.Path.Combine(folder, "../../../../stubs")) & ":" & start.EnvironmentVariables("PATH")
        program = Process.Start(start)
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        If Not program.HasExited Then program.Kill()
        program.Dispose()
    End Sub

    Shared Function Shell(command As String) As String
        Using run = Process.Start(New ProcessStartInfo("sh", "-c '" & command & "'") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return run.StandardOutput.ReadToEnd()
        End Using
    End Function

    ''' <summary>Each visible X window's id and name, a line each.</summary>
    Shared Function Windows() As String()
        Return Shell("for w in $(xdotool search --onlyvisible --name .); do echo $w $(xdotool getwindowname $w); done").Split(vbLf)
    End Function

    ''' <summary>Clicks the window named text once it has opened.</summary>
    Shared Sub Click(text As String)
        For tries = 1 To 100
            Dim window = Windows().FirstOrDefault(Function(line) line.EndsWith(" " & text))
            If window IsNot Nothing Then
                Shell("xdotool mousemove --window " & window.Split(" "c)(0) & " 5 5 click 1")
                Return
            End If
            Threading.Thread.Sleep(100)
        Next
        Throw New Exception(text & " never opened among: " & String.Join(", ", Windows()))
    End Sub

    <Fact>
    Sub ExitEndsTheProgram()
        Click("退出")
        Assert.True(program.WaitForExit(10000))
    End Sub

    <Fact>
    Sub ForumLinkReachesTheBrowserWithTheForumsAddress()
        Click("四维星随机贴图生成器V1.0")
        Dim line = program.StandardOutput.ReadLineAsync()
        Assert.True(line.Wait(10000))
        Assert.Equal("IExplore.exe: www.allenex.example", line.Result)
    End Sub
End Class
