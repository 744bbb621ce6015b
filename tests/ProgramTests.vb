Imports Xunit

''' <summary>The built program, started with mono from its build folder as a user starts it.</summary>
Public Class ProgramTests

    ''' <summary>Starts the program, hands its process and window to the check, and kills it if it still runs.</summary>
    Private Shared Sub WithProgram(check As Action(Of Process, String))
        Dim info As New ProcessStartInfo("mono", "RayBook01.exe") With {
            .UseShellExecute = False,
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        ' Mono sets no _NET_WM_PID, so the program's window is the one that was not there before.
        Dim before = XDoTool("search --name RAY").Split()
        Using program = Process.Start(info)
            Try
                Dim window As String = Nothing
                Dim stopAt = DateTime.Now.AddSeconds(20)
                Do
                    Threading.Thread.Sleep(200)
                    window = XDoTool("search --onlyvisible --name RAY").Split().Except(before).FirstOrDefault()
                Loop While window Is Nothing AndAlso DateTime.Now < stopAt
                Assert.NotNull(window)
                check(program, window)
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StartShowsWindowAndKeepsRunning()
        WithProgram(Sub(program, window)
                        Assert.Equal("RAY BOOK 「LAYER RAY」 FENNEFEN", XDoTool("getwindowname " & window))
                        Assert.False(program.WaitForExit(3000), "the program ended by itself")
                    End Sub)
    End Sub

    <Fact>
    Public Sub EscapeEndsProgram()
        WithProgram(Sub(program, window)
                        XDoTool("windowfocus --sync " & window & " key Escape")
                        Assert.True(program.WaitForExit(10000), "Escape left the program running")
                        Assert.Equal(0, program.ExitCode)
                    End Sub)
    End Sub
End Class
