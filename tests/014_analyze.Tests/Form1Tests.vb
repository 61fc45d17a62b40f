Imports System.Windows.Forms
Imports analyze

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests the analyze dialog, which names a job after the model file, saves its settings in a
''' "zalmeria_analyze_data" record and starts external commands that MelvarelHome.Calls() then
''' lists. Every test opens Form1 through Open, which resets MelvarelHome first, so Calls() holds
''' only that test's launches. Job files (.in, .dat, .res, .ilg) sit beside the model file and are
''' deleted before the form is disposed.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' One node and one element of type 25 that uses property 1, enough of a mesh for the dialog to
    ''' work on.
    ''' </summary>
    Private Const Mesh = "<model><node ID=""1"" x=""0"" y=""0"" z=""0"" /><elem ID=""1"" propID=""1"" type=""25"" topology=""6"" nodes=""1 1 1 1"" /></model>"

    Private Shared Function Open() As Form1
        ' Reset comes before the form is made, so launches from earlier tests or forms are not
        ' counted.
        MelvarelHome.Reset()
        Dim f As New Form1()
        f.Show()
        Return f
    End Function

    ' <P>\<M> of the test's model file.
    Private Shared Function Job(m As ModelFixture) As String
        Return IO.Path.GetDirectoryName(m.Path) & "\" & IO.Path.GetFileNameWithoutExtension(m.Path)
    End Function

    <Fact>
    Public Sub LoadWithoutRecordNamesTheJobAfterTheModel()
        Using m As New ModelFixture(Mesh)
            Dim f = Open()
            ' With no stored record the job is the model's path with an .in extension, and
            ' CheckBox3 starts ticked.
            Assert.Equal(Job(m) & ".in", f.TextBox4.Text)
            Assert.True(f.CheckBox3.Checked)
            f.Dispose()
        End Using
    End Sub

    ' The record is the one 002 and 017 read: its first four fields are the job folder, name,
    ' heading and interactive flag.
    <Fact>
    Public Sub OkSavesTheJobSettingsThatLoadShows()
        Using m As New ModelFixture(Mesh)
            Dim f = Open()
            f.TextBox5.Text = "H1"
            f.CheckBox2.Checked = True
            f.TextBox1.Text = "2"
            f.ComboBox1.SelectedIndex = 1
            f.ComboBox2.Text = "GB"
            f.TextBox2.Text = "4"
            f.TextBox3.Text = "512"
            f.TextBox6.Text = "128"
            f.OK.PerformClick()
            ' Folder, name, heading and the interactive flag as "true" come first, then the values
            ' set above; the two units left alone stay "MB" and the unticked CheckBox1 is written
            ' as "false".
            Assert.Equal(New String() {IO.Path.GetDirectoryName(m.Path), IO.Path.GetFileNameWithoutExtension(m.Path), "H1", "true", "2", "1",
                "GB", "MB", "MB", "false", "4", "512", "128", "femap"}, m.Record("zalmeria_analyze_data"))
            ' A second dialog on the same fixture must show every saved value again, ComboBox1
            ' index included.
            Dim g = Open()
            Assert.Equal({"H1", "2", "4", "512", "128", "GB"}, {g.TextBox5.Text, g.TextBox1.Text, g.TextBox2.Text, g.TextBox3.Text, g.TextBox6.Text, g.ComboBox2.Text})
            Assert.True(g.CheckBox2.Checked)
            Assert.Equal(1, g.ComboBox1.SelectedIndex)
            g.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub CreateInSavesAndStartsTheTranslator()
        Using m As New ModelFixture(Mesh)
            Dim f = Open()
            f.Create_in.PerformClick()
            Assert.NotNull(m.Record("zalmeria_analyze_data"))
            ' The translator is started without waiting for it, so Calls() is polled every 100 ms
            ' for up to 10 seconds.
            Dim until = Date.Now.AddSeconds(10)
            While MelvarelHome.Calls().Length = 0 AndAlso Date.Now < until
                Threading.Thread.Sleep(100)
            End While
            Assert.Equal(New String() {"transor.exe -zalmeria"}, MelvarelHome.Calls())
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub CreateDatRunsAuiInTheJobFolder()
        Using m As New ModelFixture(Mesh)
            Dim p = IO.Path.GetDirectoryName(m.Path)
            ' A one-line .in is written first so Create_dat has an input file to pass to aui.exe.
            IO.File.WriteAllText(IO.Path.ChangeExtension(m.Path, ".in"), "*" & vbLf)
            Dim f = Open()
            Dim out As New IO.StringWriter()
            ' Console output is captured to find the success message, then replaced by a fresh
            ' auto-flushing writer on standard output.
            Console.SetOut(out)
            f.Create_dat.PerformClick()
            Console.SetOut(New IO.StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            ' cd /d switches drive and folder to the job's, then aui.exe under MelvarelHome.Home
            ' runs in batch mode with the default 256MB.
            Assert.Equal("cmd /c cd /d " & p & " && " & MelvarelHome.Home & "\x64\aui.exe -b -m 256MB " & Job(m) & ".in", MelvarelHome.Calls()(0))
            Assert.True(IO.File.Exists(IO.Path.ChangeExtension(m.Path, ".dat")))
            Assert.Contains(IO.Path.GetFileNameWithoutExtension(m.Path) & ".dat is successfully created.", out.ToString())
            IO.File.Delete(IO.Path.ChangeExtension(m.Path, ".in"))
            IO.File.Delete(IO.Path.ChangeExtension(m.Path, ".dat"))
            IO.File.Delete(IO.Path.ChangeExtension(m.Path, ".ilg"))
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub RunPassesTheMemoryOptions()
        Using m As New ModelFixture(Mesh)
            Dim dat = IO.Path.ChangeExtension(m.Path, ".dat")
            IO.File.WriteAllText(dat, "*" & vbLf)
            Dim f = Open()
            ' The first run uses the defaults -m 256MB -ms 0MB -t 1; the run after it, with
            ' ComboBox1 index 0, 4 GB and 2 threads, passes -mm 4GB -t 2 instead.
            f.Run_model.PerformClick()
            f.ComboBox1.SelectedIndex = 0
            f.TextBox2.Text = "4"
            f.ComboBox2.Text = "GB"
            f.TextBox1.Text = "2"
            f.Run_model.PerformClick()
            ' Automatic: 80 % of the physical memory, in ComboBox2's unit.
            f.CheckBox1.Checked = True
            f.Run_model.PerformClick()
            ' With 16 GiB of physical memory this is 16 × 0.8 = 12.8, which CULng rounds to 13,
            ' giving -mm 13GB.
            Dim automatic = CULng(My.Computer.Info.TotalPhysicalMemory * 0.8 / (1024 * 1024 * 1024))
            Assert.Equal(New String() {"zalmeria.exe -m 256MB -ms 0MB -t 1 " & Job(m) & ".dat",
                "zalmeria.exe -mm 4GB -t 2 " & Job(m) & ".dat",
                "zalmeria.exe -mm " & automatic & "GB -t 2 " & Job(m) & ".dat"}, MelvarelHome.Calls())
            IO.File.Delete(dat)
            f.Dispose()
        End Using
    End Sub

    ' Automatic ticked and unticked again, max memory 0: Run passes -m and -ms, not -mm.
    <Fact>
    Public Sub RunAfterUntickingAutomaticUsesTheBoxes()
        Using m As New ModelFixture(Mesh)
            Dim dat = IO.Path.ChangeExtension(m.Path, ".dat")
            IO.File.WriteAllText(dat, "*" & vbLf)
            Dim f = Open()
            f.ComboBox1.SelectedIndex = 0
            f.CheckBox1.Checked = True
            f.CheckBox1.Checked = False
            ' Unticking Automatic must bring back the -m and -ms options, even though ComboBox1
            ' index 0 is selected.
            f.Run_model.PerformClick()
            Assert.Equal(New String() {"zalmeria.exe -m 256MB -ms 0MB -t 1 " & Job(m) & ".dat"}, MelvarelHome.Calls())
            IO.File.Delete(dat)
            f.Dispose()
        End Using
    End Sub

    ' The restart file that 002 names in its record is copied beside the .dat as <job>.res.
    <Fact>
    Public Sub RunCopiesTheRestartFileToTheJob()
        Dim restart = IO.Path.GetTempFileName()
        IO.File.WriteAllText(restart, "restart")
        ' The temp file's full path is the single value of the "zalmeria_restart_analysis" record.
        Using m As New ModelFixture(Mesh.Replace("</model>", ModelFixture.UserData("zalmeria_restart_analysis", restart) & "</model>"))
            Dim dat = IO.Path.ChangeExtension(m.Path, ".dat")
            IO.File.WriteAllText(dat, "*" & vbLf)
            Dim f = Open()
            f.Run_model.PerformClick()
            Dim res = IO.Path.ChangeExtension(m.Path, ".res")
            ' If yields Nothing when no .res was made, so the assertion reports a missing file
            ' rather than throwing; exactly one launch is expected.
            Assert.Equal("restart", If(IO.File.Exists(res), IO.File.ReadAllText(res), Nothing))
            Assert.Equal(1, MelvarelHome.Calls().Length)
            IO.File.Delete(res)
            IO.File.Delete(dat)
            IO.File.Delete(restart)
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub SystemInfoShowsMemoryAndProcessors()
        Using m As New ModelFixture(Mesh)
            Dim f = Open()
            Dim shown As String = Nothing
            ' The WinForms Timer ticks on the UI thread, so while the information window is up
            ' each tick records the title and control texts of every open MemoInfo and closes it.
            Dim t As New Timer() With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each d In Application.OpenForms.OfType(Of MemoInfo)().ToList()
                                       shown = d.Text & ":" & String.Join(" ", d.Controls.Cast(Of Control)().Select(Function(c) c.Text))
                                       d.Close()
                                   Next
                               End Sub
            t.Start()
            f.system_info.PerformClick()
            t.Stop()
            Assert.StartsWith("System Information:", shown)
            ' Memory is shown in MB as total bytes / 1048576 rounded by CLng, so 17179869184 bytes
            ' shows as 16384 MB.
            Assert.Contains(CLng(My.Computer.Info.TotalPhysicalMemory / 1048576) & " MB", shown)
            Assert.Contains("Processors: " & Environment.ProcessorCount, shown)
            f.Dispose()
        End Using
    End Sub
End Class
