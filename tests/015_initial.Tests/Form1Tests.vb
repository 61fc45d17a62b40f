Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports initial

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The launcher starts the dialogs found under the solver's home folder, named by the registry.
' Mono reads its registry once per process, so the home folder and registry file are laid out
' once, before the first form is made.
Public Class Form1Tests
    ''' <summary>
    ''' A folder unique to this run, named from a GUID in "N" form (32 hex digits, no hyphens);
    ''' Started matches processes by the Home path inside it, so dialogs started by other runs are
    ''' not counted.
    ''' </summary>
    Private Shared ReadOnly State As String = Path.Combine(Path.GetTempPath(), "initial_" & Guid.NewGuid().ToString("N"))
    Private Shared ReadOnly Home As String = Path.Combine(State, "melvarel")

    Shared Sub New()
        ' Five ".." steps up from the test output folder; the dialogs are copied from
        ' root/<part>/src/bin/Debug/net48, so both parts must be built before these tests run.
        Dim root = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
        Dim femap10 = Path.Combine(Home, "femap10")
        ' The dialogs go into Home/femap10, the folder the tests expect in each started command
        ' line, e.g. ".../femap10/initial_3D.exe ".
        Directory.CreateDirectory(femap10)
        For Each part In {"008_initial3D", "013_initial2D"}
            Dim bin = Path.Combine(root, part, "src", "bin", "Debug", "net48")
            For Each f In Directory.GetFiles(bin)
                ' Overwrite is on, so a file name found in both output folders ends up as the copy
                ' from 013_initial2D, the later of the two.
                File.Copy(f, Path.Combine(femap10, Path.GetFileName(f)), True)
            Next
        Next
        ' This is set on this process before any Form1 exists; Registry returns the root folder of
        ' the registry tree, not the values file.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Registry(State, Home))
    End Sub

    ' A registry file whose solver home value is home (none when home is Nothing).
    Private Shared Function Registry(dir As String, home As String) As String
        Dim reg = Path.Combine(dir, "registry")
        ' The key mirrors the machine-wide environment key; values.xml in it holds that key's
        ' values, here at most the one string named ADINAHOME87.
        Dim key = Path.Combine(reg, "LocalMachine", "system", "currentcontrolset", "control", "session manager", "environment")
        Directory.CreateDirectory(key)
        File.WriteAllText(Path.Combine(key, "values.xml"),
            If(home Is Nothing, "<values></values>", "<values><value name=""ADINAHOME87"" type=""string"">" & home & "</value></values>"))
        Return reg
    End Function

    ' Processes running a program of the home folder given.
    Private Shared Function Started(home As String) As Dictionary(Of Integer, String)
        ' Maps process id to command line for each process whose arguments contain home anywhere
        ' as a substring.
        Dim found As New Dictionary(Of Integer, String)
        For Each d In Directory.GetDirectories("/proc")
            Dim id As Integer
            ' Only numeric entries under /proc are processes; names such as "self" fail the parse
            ' and are skipped.
            If Not Integer.TryParse(Path.GetFileName(d), id) Then Continue For
            ' A process can end between the listing and the read, or its cmdline can be
            ' unreadable; either exception just skips that process.
            Try
                ' cmdline separates arguments with NUL and ends with one, so "a\0b\0" reads as "a
                ' b "; that trailing space is why the tests compare with "initial_3D.exe ".
                Dim cmd = File.ReadAllText(Path.Combine(d, "cmdline")).Replace(ControlChars.NullChar, " "c)
                If cmd.Contains(home) Then found(id) = cmd
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        Next
        Return found
    End Function

    Private Shared Function Windows() As String
        ' xwininfo with -root -tree lists every window of the X display with its title in double
        ' quotes.
        Dim p = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The output is read to the end before WaitForExit, so a full output pipe cannot keep the
        ' child from exiting.
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    ' Waits for a program of home to show the dialog; returns its command line and ends it.
    Private Shared Function Launched(home As String, seconds As Integer) As String
        ' Polls every 250 ms until the deadline; success needs both a process under home and a
        ' window titled exactly "Define Initial Condition", the quotes ruling out longer titles.
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            Dim procs = Started(home)
            If procs.Count > 0 AndAlso Windows().Contains("""Define Initial Condition""") Then
                For Each id In procs.Keys
                    Using p = Process.GetProcessById(id)
                        ' Every matching process is ended and given up to 5 s to exit, so no
                        ' dialog outlives the test.
                        p.Kill()
                        p.WaitForExit(5000)
                    End Using
                Next
                ' With several matches, the command line returned is whichever value the
                ' dictionary yields first.
                Return procs.Values.First()
            End If
            Thread.Sleep(250)
        Loop While DateTime.Now < deadline
        ' On timeout, processes under home are still ended, so a program that started but never
        ' showed the dialog also yields Nothing.
        For Each id In Started(home).Keys
            Process.GetProcessById(id).Kill()
        Next
        Return Nothing
    End Function

    Private Shared Function Flow(assumption As String) As String
        Return "<model>" & ModelFixture.UserData("zalmeria_flow_assumption", assumption, "NO", "NO") & "</model>"
    End Function

    <Fact>
    Public Sub General3DStartsThe3DDialog()
        Using m As New ModelFixture(Flow("General 3D"))
            Dim f As New Form1()
            f.Show()
            ' The launcher has already closed itself by the time Show returns.
            Assert.True(f.IsDisposed)
            Assert.EndsWith("/femap10/initial_3D.exe ", Launched(Home, 30))
        End Using
    End Sub

    <Fact>
    Public Sub TwoDInYZStartsThe2DDialog()
        Using m As New ModelFixture(Flow("2D in YZ"))
            Dim f As New Form1()
            f.Show()
            Assert.True(f.IsDisposed)
            Assert.EndsWith("/femap10/initial_2D.exe ", Launched(Home, 30))
        End Using
    End Sub

    <Fact>
    Public Sub NoFlowStartsNothing()
        Using m As New ModelFixture(Flow("No Flow"))
            Dim f As New Form1()
            f.Show()
            Assert.True(f.IsDisposed)
            ' Only 5 s is waited, since no dialog is expected here.
            Assert.Null(Launched(Home, 5))
        End Using
    End Sub

    <Fact>
    Public Sub NoRecordStartsThe3DDialog()
        ' A model with no flow record falls back to the 3D dialog; whether the launcher closes is
        ' not asserted.
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            Assert.EndsWith("/femap10/initial_3D.exe ", Launched(Home, 30))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapTheLauncherStaysAndStartsNothing()
        Using m As New ModelFixture(Flow("General 3D"))
            ' With FEMAP_MODEL cleared the form stays open, so the Using disposes it.
            Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
            Using f As New Form1()
                f.Show()
                Assert.True(f.Visible)
                Assert.Null(Launched(Home, 5))
            End Using
        End Using
    End Sub

    ' The registry is read once per process: a launcher of its own reads one without the value.
    <Fact>
    Public Sub WithoutHomeValueNothingStartsAndTheLauncherCloses()
        Using m As New ModelFixture(Flow("General 3D"))
            Dim dir = Path.Combine(State, "nohome")
            ' A separate mono process reads its own registry, which this process cannot do again
            ' after the shared constructor.
            Dim info As New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """") With {.UseShellExecute = False}
            info.EnvironmentVariables("MONO_REGISTRY_PATH") = Registry(dir, Nothing)
            Using p = Process.Start(info)
                ' WaitForExit(30000) returning True shows that the launcher closed by itself
                ' within 30 s.
                Assert.True(p.WaitForExit(30000))
            End Using
            ' "femap10/initial_" matches a dialog under any home folder, Home included.
            Assert.Empty(Started("femap10/initial_"))
        End Using
    End Sub
End Class
