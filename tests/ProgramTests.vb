Imports Xunit

''' <summary>The built program, started with mono from its build folder as a user starts it.</summary>
Public Class ProgramTests

    Private Shared Function StartProgram(ByRef window As String) As Process
        Dim info As New ProcessStartInfo("mono", "RayBook01.exe") With {
            .UseShellExecute = False,
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        ' Mono sets no _NET_WM_PID, so the program's window is the one that was not there before.
        Dim before = XDoTool("search --name RAY").Split()
        Dim program = Process.Start(info)
        Dim stopAt = DateTime.Now.AddSeconds(20)
        Do
            Threading.Thread.Sleep(200)
            window = XDoTool("search --onlyvisible --name RAY").Split().Except(before).FirstOrDefault()
        Loop While window Is Nothing AndAlso DateTime.Now < stopAt
        If window Is Nothing Then program.Kill()
        Assert.NotNull(window)
        Return program
    End Function

    <Fact>
    Public Sub StartShowsWindowAndKeepsRunning()
        Dim window As String = Nothing
        Using program = StartProgram(window)
            Try
                Assert.Equal("RAY BOOK 「LAYER RAY」 FENNEFEN", XDoTool("getwindowname " & window))
                Assert.False(program.WaitForExit(3000), "the program ended by itself")
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EscapeEndsProgram()
        Dim window As String = Nothing
        Using program = StartProgram(window)
            Try
                XDoTool("windowfocus --sync " & window & " key Escape")
                Assert.True(program.WaitForExit(10000), "Escape left the program running")
                Assert.Equal(0, program.ExitCode)
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub
End Class
