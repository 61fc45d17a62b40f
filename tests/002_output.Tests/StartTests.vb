' Starts of transor.exe itself, in a child process: the licence check in Main stays in force.
Public Class StartTests
    Private Shared Function Start(args As String) As Process
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "transor.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & args) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Return Process.Start(info)
    End Function

    ' The first standard output lines, read for at most a minute.
    Private Shared Function FirstLines(p As Process, count As Integer) As List(Of String)
        Dim lines As New List(Of String)
        Dim until = DateTime.Now.AddSeconds(60)
        While lines.Count < count
            Dim line = p.StandardOutput.ReadLineAsync()
            If Not line.Wait(until - DateTime.Now) OrElse line.Result Is Nothing Then Exit While
            lines.Add(line.Result)
        End While
        Return lines
    End Function

    <Fact>
    Public Sub StartWithoutAValidKeyIsRefusedAndWritesNoFile()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "transor_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim analyze = ModelFixture.UserData("zalmeria_analyze_data", dir, "model1", "heading", False)
        Using m As New ModelFixture("<model version=""1130"">" & Translation.Cube & analyze & "</model>")
            ' As 014 starts it (one argument), and with a key that does not fit the present time.
            For Each args In {"-zalmeria", "-zalmeria 1.2.3.4.5.6.7.8"}
                Using p = Start(args)
                    Dim lines = FirstLines(p, 1)
                    ' The refusal's message box is up; the test closes the program.
                    If Not p.HasExited Then p.Kill()
                    Assert.Equal({"Failed to obtain valid license."}, lines)
                End Using
            Next
        End Using
        Assert.Empty(IO.Directory.GetFiles(dir))
        IO.Directory.Delete(dir)
    End Sub
End Class
