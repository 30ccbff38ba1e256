Public Class ExitTests
    ''' <summary>
    ''' The program as a user starts it, ended through the menu's 終了(&amp;X) key by xdotool.
    ''' </summary>
    <Fact>
    Public Sub Exit_ends_the_program()
        Dim app As Process = Process.Start("mono", """" & GetType(Form1).Assembly.Location & """")
        Dim xdotool As Process = Process.Start("xdotool", "search --sync --onlyvisible --pid " & app.Id & " --name othello sleep 1 windowfocus --sync key --delay 300 alt+m x")
        Assert.True(app.WaitForExit(30000))
        xdotool.WaitForExit()
        Assert.Equal(0, app.ExitCode)
    End Sub
End Class
