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
            ' Mono's X11Keyboard reads the pointer that XSetLocaleModifiers returns as a Boolean, so now
            ' and then it takes a good pointer for False and prints this line; the program runs on.
            Assert.Equal("", errors.Result.Replace("Could not set X locale modifiers" & vbLf, ""))
        End Using
    End Sub

End Class
