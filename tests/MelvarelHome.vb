' Test helper shared by the analyze tests: once per process, before any form reads the registry,
' Mono's registry file names a MELVAREL_HOME holding the solver stand-ins of stubs/solver (and a
' recording stand-in for the translator); stubs/bin goes on PATH; the stand-ins log their calls.
Public Class MelvarelHome
    Public Shared ReadOnly Home As String = IO.Path.Combine(IO.Path.GetTempPath(), "melvarel_" & Guid.NewGuid().ToString("N"))
    Public Shared ReadOnly CallLog As String = IO.Path.Combine(Home, "calls.log")

    Shared Sub New()
        Dim root = IO.Path.GetDirectoryName(New Uri(GetType(MelvarelHome).Assembly.CodeBase).LocalPath)
        While Not IO.Directory.Exists(IO.Path.Combine(root, "stubs", "solver"))
            root = IO.Path.GetDirectoryName(root)
        End While
        For Each d In {"x64", "femap", "femap10"}
            IO.Directory.CreateDirectory(IO.Path.Combine(Home, d))
        Next
        For Each s In IO.Directory.GetFiles(IO.Path.Combine(root, "stubs", "solver"))
            Install(IO.File.ReadAllText(s), IO.Path.Combine(Home, "x64", IO.Path.GetFileName(s) & ".exe"))
        Next
        Install("#!/bin/sh" & vbLf & "echo ""transor.exe $*"" >> """ & CallLog & """" & vbLf, IO.Path.Combine(Home, "femap", "transor.exe"))
        Dim reg = IO.Path.Combine(Home, "registry")
        Dim values = IO.Path.Combine(reg, "LocalMachine", "system", "currentcontrolset", "control", "session manager", "environment")
        IO.Directory.CreateDirectory(values)
        IO.File.WriteAllText(IO.Path.Combine(values, "values.xml"), "<values><value name=""ADINAHOME87"" type=""string"">" & Home &
            "</value><value name=""ADINAHOME97"" type=""string"">" & Home & "</value></values>")
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", reg)
        Environment.SetEnvironmentVariable("MONO_IOMAP", "all")
        Environment.SetEnvironmentVariable("MELVAREL_CALLS", CallLog)
        Environment.SetEnvironmentVariable("PATH", IO.Path.Combine(root, "stubs", "bin") & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Private Shared Sub Install(text As String, path As String)
        IO.File.WriteAllText(path, text)
        Process.Start("chmod", "+x """ & path & """").WaitForExit()
    End Sub

    ' The calls logged since the last Reset.
    Public Shared Function Calls() As String()
        Return If(IO.File.Exists(CallLog), IO.File.ReadAllLines(CallLog), New String() {})
    End Function

    Public Shared Sub Reset()
        IO.File.Delete(CallLog)
    End Sub
End Class
