Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub ProgramStartsAndKeepsItsWindowOpen()
        Dim start As New ProcessStartInfo("mono", """" & GetType(Morse_Code_Demo.Form1).Assembly.Location & """")
        start.UseShellExecute = False
        start.RedirectStandardError = True
        Using program As Process = Process.Start(start)
            Dim errors = program.StandardError.ReadToEndAsync()
            Dim exited = program.WaitForExit(4000)
            If Not exited Then program.Kill()
            program.WaitForExit()
            Assert.False(exited, "the program ended: " & errors.Result)
            Assert.Equal("", errors.Result)
        End Using
    End Sub

End Class
