Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' fsi_analyze.Form1 (the start form) and the older analyze.Form1, against the analyze stand-ins of
' MelvarelHome. Per test: a fresh model file and a fresh folder <P> holding empty s.dat and c.dat.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own folder, created in New
    ''' and deleted with its contents in Dispose.
    ''' </summary>
    Private ReadOnly P As String = IO.Path.Combine(IO.Path.GetTempPath(), "fsi_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(P)
        ' Both data files exist but are empty; the records name them only by folder and base name.
        IO.File.WriteAllText(IO.Path.Combine(P, "s.dat"), "")
        IO.File.WriteAllText(IO.Path.Combine(P, "c.dat"), "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(P, True)
    End Sub

    ' The records 017 reads before it has saved its own: the structural file, and 014's job.
    Private Function SingleFileRecords() As String
        ' analyze_data gives folder P and name "s"; zalmeria_analyze_data gives P, "c" and the job
        ' options, which RunSavesAndStartsAdfsiWithBothFiles sees saved as 1 thread, index 0, MB,
        ' MB, false, 0 and 256.
        Return ModelFixture.UserData("analyze_data", P, "s") &
            ModelFixture.UserData("zalmeria_analyze_data", P, "c", "H1", True, 1, 0, "MB", "MB", "MB", False, 0.0, 256.0, 0.0, "femap")
    End Function

    Private Shared Function Open() As Global.fsi_analyze.Form1
        ' Reset comes before the form is made, and the tests compare MelvarelHome.Calls() with
        ' exactly the runs they click, in order.
        MelvarelHome.Reset()
        Dim f As New Global.fsi_analyze.Form1()
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub LoadShowsTheSingleFileRecords()
        Using m As New ModelFixture("<model>" & SingleFileRecords() & "</model>")
            Dim f = Open()
            ' The form builds each path from the folder, a backslash and the name plus ".dat".
            Assert.Equal(P & "\s.dat", f.TextBox4.Text)
            Assert.Equal(P & "\c.dat", f.TextBox5.Text)
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub LoadTakesPathsAndOptionsFromFsiAnalyzeData()
        Using m As New ModelFixture("<model>" & SingleFileRecords() &
                ModelFixture.UserData("fsi_analyze_data", P, "s2", P, "c2", 3, 1, "GB", "KB", False, 8.0, 512.0) & "</model>")
            Dim f = Open()
            ' With fsi_analyze_data present, its values win over the single-file records: s2 and
            ' c2, 3 threads, index 1 ("Memory for Sparse Solver"), GB and KB, with 8.0 and 512.0
            ' shown as "8" and "512".
            Assert.Equal({P & "\s2.dat", P & "\c2.dat", "3", "Memory for Sparse Solver", "GB", "KB", "8", "512"},
                {f.TextBox4.Text, f.TextBox5.Text, f.TextBox1.Text, f.ComboBox1.Text, f.ComboBox2.Text, f.ComboBox3.Text, f.TextBox2.Text, f.TextBox3.Text})
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub RunSavesAndStartsAdfsiWithBothFiles()
        Using m As New ModelFixture("<model>" & SingleFileRecords() & "</model>")
            Dim f = Open()
            f.Run_model.PerformClick()
            ' The loaded values build the command: 256 gives -m 256MB, 0 gives -ms 0MB and 1
            ' thread gives -t 1, followed by both data files.
            Assert.Equal(New String() {"adfsi.exe -m 256MB -ms 0MB -t 1 " & P & "\s.dat " & P & "\c.dat"}, MelvarelHome.Calls())
            ' Run also saves the record: two folder and name pairs, threads, the combo index, two
            ' units, the flag, then the two memory values.
            Assert.Equal(New String() {P, "s", P, "c", "1", "0", "MB", "MB", "false", "0", "256"}, m.Record("fsi_analyze_data"))
            f.Dispose()
        End Using
    End Sub

    ' The Run choice adds -xf or -xa; a nonzero max memory replaces -m and -ms by -mm.
    <Fact>
    Public Sub RunPassesTheModeAndMemoryOptions()
        Using m As New ModelFixture("<model>" & SingleFileRecords() & "</model>")
            Dim f = Open()
            ' ComboBox4 indices 1 and 2 add -xf and -xa before the memory options; index 0 adds
            ' nothing.
            f.ComboBox4.SelectedIndex = 1
            f.Run_model.PerformClick()
            f.ComboBox4.SelectedIndex = 2
            f.Run_model.PerformClick()
            f.ComboBox4.SelectedIndex = 0
            ' ComboBox1 index 0 with TextBox2 at "4096" gives -mm 4096MB in place of -m and -ms,
            ' and TextBox1 at "2" gives -t 2.
            f.ComboBox1.SelectedIndex = 0
            f.TextBox2.Text = "4096"
            f.TextBox1.Text = "2"
            f.Run_model.PerformClick()
            Dim files = " " & P & "\s.dat " & P & "\c.dat"
            ' Calls accumulate over the three clicks, one entry per click in click order.
            Assert.Equal(New String() {"adfsi.exe -xf -m 256MB -ms 0MB -t 1" & files,
                "adfsi.exe -xa -m 256MB -ms 0MB -t 1" & files,
                "adfsi.exe -mm 4096MB -t 2" & files}, MelvarelHome.Calls())
            f.Dispose()
        End Using
    End Sub

    ' Automatic ticked and unticked again, max memory 0: Run passes -m and -ms, not -mm.
    <Fact>
    Public Sub RunAfterUntickingAutomaticUsesTheBoxes()
        Using m As New ModelFixture("<model>" & SingleFileRecords() & "</model>")
            Dim f = Open()
            f.ComboBox1.SelectedIndex = 0
            ' After ticking and unticking CheckBox1, -m and -ms must again come from the boxes.
            f.CheckBox1.Checked = True
            f.CheckBox1.Checked = False
            f.Run_model.PerformClick()
            Assert.Equal(New String() {"adfsi.exe -m 256MB -ms 0MB -t 1 " & P & "\s.dat " & P & "\c.dat"}, MelvarelHome.Calls())
            f.Dispose()
        End Using
    End Sub

    ' OK saves and closes; the older analyze.Form1 reads the same record back.
    <Fact>
    Public Sub OkSavesTheRecordThatBothVersionsLoad()
        Using m As New ModelFixture("<model>" & SingleFileRecords() & "</model>")
            Dim f = Open()
            f.TextBox1.Text = "2"
            f.ComboBox1.SelectedIndex = 1
            f.ComboBox2.SelectedIndex = 2
            f.ComboBox3.SelectedIndex = 0
            f.TextBox2.Text = "8"
            f.TextBox3.Text = "512"
            ' OK saves before the form disposes itself; ComboBox2 index 2 is "GB" and ComboBox3
            ' index 0 is "KB".
            f.OK.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(New String() {P, "s", P, "c", "2", "1", "GB", "KB", "false", "8", "512"}, m.Record("fsi_analyze_data"))
            ' The older form, made after OK, loads the record fsi_analyze_data now holds and shows
            ' the same eight values.
            Dim g As New Global.analyze.Form1()
            g.Show()
            Assert.Equal({P & "\s.dat", P & "\c.dat", "2", "Memory for Sparse Solver", "GB", "KB", "8", "512"},
                {g.TextBox4.Text, g.TextBox5.Text, g.TextBox1.Text, g.ComboBox1.Text, g.ComboBox2.Text, g.ComboBox3.Text, g.TextBox2.Text, g.TextBox3.Text})
            g.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub SystemInfoShowsMemoryAndProcessors()
        Using m As New ModelFixture()
            Dim f = Open()
            Dim shown As String = Nothing
            ' The click is expected to show a modal MemoInfo box, so PerformClick returns only
            ' once it closes; this forms Timer ticks on the same thread inside that modal loop,
            ' records the box text and closes the box.
            Dim t As New Timer() With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each d In Application.OpenForms.OfType(Of Global.MemoInfo)().ToList()
                                       shown = d.Text & ":" & String.Join(" ", d.Controls.Cast(Of Control)().Select(Function(c) c.Text))
                                       d.Close()
                                   Next
                               End Sub
            t.Start()
            f.system_info.PerformClick()
            t.Stop()
            Assert.StartsWith("System Information:", shown)
            ' Bytes are converted to MB with CLng rounding, e.g. 8,589,934,592 bytes gives "8192
            ' MB".
            Assert.Contains(CLng(My.Computer.Info.TotalPhysicalMemory / 1048576) & " MB", shown)
            Assert.Contains("Processors: " & Environment.ProcessorCount, shown)
            f.Dispose()
        End Using
    End Sub
End Class
