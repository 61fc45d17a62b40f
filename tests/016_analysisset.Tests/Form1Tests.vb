Imports System.Diagnostics
Imports analysis_set

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    ''' <summary>
    ''' Indexed by analysis type: type i keeps its settings in Records(i), as
    ''' OkSavesEachTypeAndLoadShowsIt checks for types 0 to 5.
    ''' </summary>
    Private Shared ReadOnly Records As String() = {"melvarel_statics", "melvarel_implicit", "melvarel_explicit", "melvarel_freq",
        "melvarel_mode_superposition", "melvarel_collapse"}

    ' Runs this assembly as the driver program; returns its exit code.
    Private Shared Function Run(type As Integer, button As String) As Integer
        ' This test assembly runs under mono, so Driver.Main gets the type and "OK" or "Cancel";
        ' Main returns 2, so exit code 0 means the clicked button ended the process first.
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & New Uri(GetType(Driver).Assembly.CodeBase).LocalPath & """ " & type & " " & button) With {.UseShellExecute = False})
        p.WaitForExit()
        Return p.ExitCode
    End Function

    ' Numbers to 12 digits: "1E-10" typed in a box comes back as 9.9999999999999991E-11.
    Private Shared Function Rounded(v As String) As String
        Dim d As Double
        ' Invariant parsing with G12 drops binary noise: 9.9999999999999991E-11 becomes "1E-10"
        ' and "0.05" stays "0.05"; text such as "ATS" or "NO" is returned unchanged.
        Return If(Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d), d.ToString("G12", Globalization.CultureInfo.InvariantCulture), v)
    End Function

    <Fact>
    Public Sub OkSavesEachTypeAndLoadShowsIt()
        ' Each type gets a fresh model; after the child's OK, a form made in this process must
        ' select the same index when it loads.
        For type = 0 To 5
            Using m As New ModelFixture()
                Assert.Equal(0, Run(type, "OK"))
                Assert.Equal(New String() {"MELVAREL", CStr(type)}, m.Record("melvarel_analysis_set"))
                Assert.NotNull(m.Record(Records(type)))
                Dim f As New Form1()
                f.Show()
                Assert.Equal(type, f.Analysis_Type.SelectedIndex)
                f.Dispose()
            End Using
        Next
    End Sub

    <Fact>
    Public Sub OkWritesStaticsDefaultsAndCollapseEntries()
        Using m As New ModelFixture()
            Assert.Equal(0, Run(0, "OK"))
            ' Type 0 with no statics box edited writes these 20 default fields, compared after
            ' Rounded.
            Assert.Equal(New String() {"ATS", "10", "3", "2", "AUTOMATIC", "50", "30", "0.05", "1E-10", "0.0001", "1", "0.001", "NO",
                "0.0001", "1", "NO", "1E-10", "NO", "0", "0"}, m.Record("melvarel_statics").Select(AddressOf Rounded))
        End Using
        Using m As New ModelFixture()
            Assert.Equal(0, Run(5, "OK"))
            Dim r = m.Record("melvarel_collapse")
            ' The driver's three collapse boxes land in fields 1, 3 and 9 of the collapse record.
            Assert.Equal(New String() {"5", "0.1"}, {r(1), r(3)})
            Assert.Equal("2", r(9))
        End Using
    End Sub

    <Fact>
    Public Sub CancelAndMissingFemapWriteNothing()
        Using m As New ModelFixture()
            Dim before = IO.File.ReadAllText(m.Path)
            Assert.Equal(0, Run(2, "Cancel"))
            ' Cancel must leave the model file text exactly as it was.
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
        End Using
        ' This runs after the fixture is gone: OK still ends the child with exit 0 once the
        ' driver's AnswerOk has answered the message it shows.
        Assert.Equal(0, Run(2, "OK"))
    End Sub

    ' A type switch reloads the panel from the model: an unsaved edit is dropped.
    <Fact>
    Public Sub SwitchingTypeReloadsStoredValues()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.TextBox_melvarel_statics1.Text = "20"
            ' melvarel_statics_save is private, so reflection stores "20" without pressing OK; the
            ' "30" typed next stays unsaved.
            GetType(Form1).GetMethod("melvarel_statics_save", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
            f.TextBox_melvarel_statics1.Text = "30"
            ' Switching to type 1 and back to 0 reloads the statics panel from the model, which
            ' replaces "30" with "20".
            f.Analysis_Type.SelectedIndex = 1
            f.Analysis_Type.SelectedIndex = 0
            Assert.Equal("20", f.TextBox_melvarel_statics1.Text)
            f.Dispose()
        End Using
    End Sub

    ' Ticked under ATS, then None and ATS again: the two factor boxes follow the ticked box.
    <Fact>
    Public Sub LowSpeedDynamicsBoxesFollowTheCheckBoxBackOnAts()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.CheckBox_melvarel_statics1.Checked = True
            ' The check box stays ticked through index 0 and back to 1, so boxes 11 and 12 must
            ' come back enabled.
            f.ComboBox_melvarel_statics1.SelectedIndex = 0
            f.ComboBox_melvarel_statics1.SelectedIndex = 1
            Assert.True(f.TextBox_melvarel_statics11.Enabled And f.TextBox_melvarel_statics12.Enabled)
            f.Dispose()
        End Using
    End Sub

    ' "3,000,000,000" is out of the iteration combo's range; the save would read it with CInt.
    <Fact>
    Public Sub IterationComboRefusesALargeCountWithSeparators()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            ' 3,000,000,000 exceeds Integer.MaxValue, which is 2,147,483,647.
            f.ComboBox_melvarel_freq1.Text = "3,000,000,000"
            Dim args As New ComponentModel.CancelEventArgs()
            ' The refusal is expected to bring up a message; the answer is armed first, so the
            ' modal box does not block the test.
            MessageBoxAnswer.AnswerOk()
            ' OnValidating is protected on Control, so reflection raises Validating on the combo
            ' directly, without moving focus; Cancel set to True means the text was refused.
            GetType(Windows.Forms.Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.ComboBox_melvarel_freq1, New Object() {args})
            Assert.True(args.Cancel)
            f.Dispose()
        End Using
    End Sub

    ' A record one field short, as a save that skipped the first combo left it: the combo shows
    ' "NO", and saving again writes all 19 fields with "Default" in its place.
    <Fact>
    Public Sub FrequencySaveWritesDefaultForAComboTextThatIsNoNumber()
        ' This melvarel_freq record holds 18 values, so the "NO" that the first combo loads comes
        ' from a field meant for a later box.
        Using m As New ModelFixture("<model>" & ModelFixture.UserData("melvarel_analysis_set", "MELVAREL", 3) &
                ModelFixture.UserData("melvarel_freq", 1, 0, "NO", 0.0, 100000000.0, "NO", "Default", "Default", "LANCZOS", 0,
                    "SUBSPACE-ITERATION", "NO", "NO", "AUTO", 50, "NO", 0.0, "Default") & "</model>")
            Dim f As New Form1()
            f.Show()
            Assert.Equal("NO", f.ComboBox_melvarel_freq1.Text)
            ' The private save is called through reflection; the record it writes has the full 19
            ' fields.
            GetType(Form1).GetMethod("melvarel_freq_save", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
            Dim r = m.Record("melvarel_freq")
            Assert.Equal(19, r.Length)
            Assert.Equal("Default", r(5))
            f.Dispose()
        End Using
    End Sub
End Class
