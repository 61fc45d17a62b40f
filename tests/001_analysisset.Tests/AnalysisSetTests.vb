Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports analysis_set

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class AnalysisSetTests
    Private Const Functions As String =
        "<function ID=""1"" type=""1"" title=""ramp"" /><function ID=""2"" type=""2"" title=""temp"" /><function ID=""3"" type=""1"" title=""pulse"" />"

    ''' <summary>
    ''' Collects each control's Text in argument order, so that one expected array covers a row of
    ''' controls.
    ''' </summary>
    Private Shared Function Texts(ParamArray controls As Control()) As String()
        Return controls.Select(Function(c) c.Text).ToArray()
    End Function

    <Fact>
    Public Sub OpenFreshModelShowsDefaultsAndTimeFunctions()
        ' A model holding only the functions, with no userdata, so every box must show its default
        ' value.
        Using m As New ModelFixture("<model>" & Functions & "</model>")
            Dim f As New Form1()
            f.Show()
            Assert.Equal(New String() {"Steady-State", "Euler", "General 3D", "Incompressible", "Laminar", "FCBI Element", "Sparse", "999"},
                         Texts(f.Tab1_ComboBox1, f.Tab1_ComboBox2, f.Tab2_ComboBox1, f.Tab2_ComboBox2, f.Tab2_ComboBox3, f.Tab4_ComboBox0, f.Tab4_ComboBox1, f.Tab4_GroupBox2a_TextBox1))
            Assert.Equal(New String() {"1..ramp", "3..pulse"}, f.Tab5_ComboBox4.Items.Cast(Of String)().ToArray())
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub OpenShowsEveryStoredRecord()
        ' 99 = 11 rows × 9 columns stored column-major, so cell (r, c) is k = r + 11c and holds k
        ' + 0.5. Row 0 is therefore 0.5, 11.5, ... 88.5.
        Dim outer = Enumerable.Range(0, 99).Select(Function(k) CObj(k + 0.5))
        ' 36 = 4 rows × 9 columns, so cell (r, c) is 100 + r + 4c, and row 0 reads 100, 104, ...
        ' 132.
        Dim inner = Enumerable.Range(0, 36).Select(Function(k) CObj(100.0 + k))
        Dim seg As New List(Of Object) From {500}
        seg.AddRange(outer) : seg.Add(2) : seg.AddRange(inner)
        seg.AddRange({"NO", "YES", "NO", "YES", "NO", "YES", "NO", "YES", "NO", 200000000.0, 2.0E-14, 3.0E-8, 200000.0})
        Dim xml = "<model>" & Functions &
            ModelFixture.UserData("zalmeria_idof", 1, 0, 0, 0, 1) &
            ModelFixture.UserData("zalmeria_analysis_type", "TRANSIENT", "Composite", 0.8, "YES", 5.0) &
            ModelFixture.UserData("zalmeria_flow_assumption", "2D in YZ", "LOW-SPEED-COMPRESSIBLE", "KE", "TOTAL-ENERGY", "YES", "YES", 2, "CE") &
            ModelFixture.UserData("zalmeria_fsi", "YES", "DIRECT", "FORCE", 20, "NO", "YES", "STANDARD", 0.02, 0.03, 0.5, 0.6) &
            ModelFixture.UserData("zalmeria_solver", "CENTER", "AMG1", 25, "SUBSTITUTION", 0.002, 0.4, 0.1, 0.003, 10000000000.0) &
            ModelFixture.UserData("zalmeria_segregated_solver", seg.ToArray()) &
            ModelFixture.UserData("zalmeria_miscellaneous", "YES", 2, 30, 0.00001, "CURRENT", "MODEL", 2.5, 3, 7, "NO") & "</model>"
        Using m As New ModelFixture(xml)
            Dim f As New Form1()
            f.Show()
            ' Stored keywords come back as display labels, for example "TRANSIENT" shows as
            ' "Transient" and "KE" shows as "Turbulent K-Epsilon". The doubles show in .NET's
            ' default text, so 5.0 shows as "5".
            Assert.Equal(New String() {"Transient", "Composite", "0.8", "Courant Number", "5"},
                         Texts(f.Tab1_ComboBox1, f.Tab1_ComboBox2, f.Tab1_TextBox1, f.Tab1_ComboBox3, f.Tab1_TextBox2))
            Assert.Equal(New String() {"2D (in YZ plane)", "Low Speed Compressible", "Turbulent K-Epsilon", "Total Energy", "2", "Static Current Effects"},
                         Texts(f.Tab2_ComboBox1, f.Tab2_ComboBox2, f.Tab2_ComboBox3, f.Tab2_ComboBox4, f.Tab2_TextBox1, f.Tab2_ComboBox5))
            Assert.False(f.Tab2_CheckBox1.Checked)
            Assert.True(f.Tab2_CheckBox2.Checked AndAlso f.Tab2_CheckBox3.Checked)
            Assert.Equal(New String() {"Direct Coupling", "Force", "20", "Through Fluid-Structure Interface Boundary", "0.02", "0.03", "0.5", "0.6"},
                         Texts(f.Tab3_ComboBox1, f.Tab3_ComboBox2, f.Tab3_TextBox1, f.Tab3_ComboBox3, f.Tab3_TextBox2, f.Tab3_TextBox3, f.Tab3_TextBox4, f.Tab3_TextBox5))
            Assert.False(f.Tab3_CheckBox1.Checked)
            Assert.True(f.Tab3_CheckBox2.Checked)
            ' "CENTER" shows as "FCBI-C Element", and the value 1.0E10 shows as "10000000000".
            Assert.Equal(New String() {"FCBI-C Element", "AMG1", "25", "0.002", "0.4", "0.1", "0.003", "10000000000"},
                         Texts(f.Tab4_ComboBox0, f.Tab4_ComboBox1, f.Tab4_GroupBox1_TextBox1, f.Tab4_GroupBox1_TextBox2, f.Tab4_GroupBox1_TextBox3,
                               f.Tab4_GroupBox1_TextBox4, f.Tab4_GroupBox1_TextBox5, f.Tab4_GroupBox1_TextBox6))
            Assert.True(f.Tab4_GroupBox1_RadioButton2.Checked)
            ' Outer row 0 is element (0, j) = j * 11; inner row 0 is (0, j) = j * 4.
            Assert.Equal(New String() {"500", "0.5", "11.5", "22.5", "33.5", "44.5", "55.5", "66.5", "77.5", "88.5"},
                         Texts(f.Tab4_GroupBox2a_TextBox1, f.Tab4_GroupBox2a_TextBox2, f.Tab4_GroupBox2a_TextBox3, f.Tab4_GroupBox2a_TextBox4, f.Tab4_GroupBox2a_TextBox5,
                               f.Tab4_GroupBox2a_TextBox6, f.Tab4_GroupBox2a_TextBox7, f.Tab4_GroupBox2a_TextBox8, f.Tab4_GroupBox2a_TextBox9, f.Tab4_GroupBox2a_TextBox10))
            Assert.Equal(New String() {"2", "100", "104", "108", "112", "116", "120", "124", "128", "132"},
                         Texts(f.Tab4_GroupBox2b_TextBox1, f.Tab4_GroupBox2b_TextBox2, f.Tab4_GroupBox2b_TextBox3, f.Tab4_GroupBox2b_TextBox4, f.Tab4_GroupBox2b_TextBox5,
                               f.Tab4_GroupBox2b_TextBox6, f.Tab4_GroupBox2b_TextBox7, f.Tab4_GroupBox2b_TextBox8, f.Tab4_GroupBox2b_TextBox9, f.Tab4_GroupBox2b_TextBox10))
            ' The nine YES/NO strings at indices 137..145 map in order onto the nine checkboxes,
            ' and "YES" gives a checked box.
            Assert.Equal(New Boolean() {False, True, False, True, False, True, False, True, False},
                         {f.Tab4_GroupBox2c_CheckBox1, f.Tab4_GroupBox2c_CheckBox2, f.Tab4_GroupBox2c_CheckBox3, f.Tab4_GroupBox2c_CheckBox4, f.Tab4_GroupBox2c_CheckBox5,
                          f.Tab4_GroupBox2c_CheckBox6, f.Tab4_GroupBox2c_CheckBox7, f.Tab4_GroupBox2c_CheckBox8, f.Tab4_GroupBox2c_CheckBox9}.Select(Function(c) c.Checked).ToArray())
            ' These are the four doubles at 146..149 in default double text, so 2.0E-14 becomes
            ' "2E-14" and 3.0E-8 becomes "3E-08".
            Assert.Equal(New String() {"200000000", "2E-14", "3E-08", "200000"},
                         Texts(f.Tab4_GroupBox2d_TextBox1, f.Tab4_GroupBox2d_TextBox2, f.Tab4_GroupBox2d_TextBox3, f.Tab4_GroupBox2d_TextBox4))
            Assert.Equal(New String() {"Yes", "2", "30", "1E-05", "Model", "2.5", "3..pulse", "7"},
                         Texts(f.Tab5_ComboBox1, f.Tab5_ComboBox2, f.Tab5_TextBox1, f.Tab5_TextBox2, f.Tab5_ComboBox3, f.Tab5_TextBox4, f.Tab5_ComboBox4, f.Tab5_TextBox3))
            Assert.True(f.Tab5_RadioButton2.Checked)
            Assert.False(f.Tab5_CheckBox1.Checked)
            ' Choosing the stored function does not remove the other type-1 functions from the
            ' list.
            Assert.Contains("1..ramp", f.Tab5_ComboBox4.Items.Cast(Of String)())
            f.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' Starts from an empty model, so every value written comes from the defaults. The seven
    ''' records are analysis type, flow, FSI, solver, idof, segregated solver and miscellaneous.
    ''' </summary>
    <Fact>
    Public Sub OkOnFreshModelWritesTheSevenRecords()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.OK.PerformClick()
            ' A successful OK hides the dialog.
            Assert.False(f.Visible)
            Assert.Equal(New String() {"STEADY-STATE", "Euler", "1", "NO", "1E+20"}, m.Record("zalmeria_analysis_type"))
            Assert.Equal(New String() {"General 3D", "NO", "NO", "HEAT-TRANSFER", "NO", "NO", "0", "NO"}, m.Record("zalmeria_flow_assumption"))
            Assert.Equal(New String() {"NO", "ITERATIVE", "FD", "15", "YES", "NO", "NO", "0.01", "0.01", "1", "1"}, m.Record("zalmeria_fsi"))
            Assert.Equal(New String() {"YES", "SPARSE", "15", "NEWTON", "0.001", "0.5", "0", "0.001", "1E+20"}, m.Record("zalmeria_solver"))
            Assert.Equal(New String() {"0", "0", "0", "0", "0"}, m.Record("zalmeria_idof"))
            Dim seg = m.Record("zalmeria_segregated_solver")
            ' Same layout as in OpenShowsEveryStoredRecord: index 0 = row count 999, then 99 outer
            ' cells, index 100 = inner count, then 36 inner cells, then 9 flags, then 4 limits.
            Assert.Equal(150, seg.Length)
            ' Column 0 of the outer table (rows 0..10), then of the inner table (rows 0..3).
            Assert.Equal(New String() {"999", "0.75", "1", "1", "1E-05", "1", "10", "1E-05", "1", "10", "1", "1"}, seg.Take(12).ToArray())
            ' Index 100 holds the inner count 1, and 101..104 hold inner column 0, rows 0..3.
            Assert.Equal(New String() {"1", "0.01", "0.01", "2", "50"}, seg.Skip(100).Take(5).ToArray())
            ' Indices 137..145 hold the nine flags, all "YES" by default.
            Assert.Equal(Enumerable.Repeat("YES", 9).ToArray(), seg.Skip(137).Take(9).ToArray())
            ' Val's reading of "1.0E-14" may differ in the last digit.
            Dim limits = New Double() {100000000.0, 1.0E-14, 1.0E-8, 100000.0}
            For i = 0 To 3
                ' The tolerance scales with the value, so 1.0E-14 is allowed to differ by 1.0E-26.
                ' Each string is parsed in the invariant culture.
                Assert.Equal(limits(i), Double.Parse(seg(146 + i), Globalization.CultureInfo.InvariantCulture), limits(i) * 1.0E-12)
            Next
            Assert.Equal(New String() {"NO", "1", "15", "1E-06", "ORIGINAL", "NODE", "0", "0", "0", "YES"}, m.Record("zalmeria_miscellaneous"))
        End Using
    End Sub

    <Fact>
    Public Sub FlowAssumptionsRoundTrip()
        ' Changes only flow settings, then checks that a second dialog on the same model reads
        ' them back.
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.Tab2_ComboBox2.SelectedIndex = 1
            f.Tab2_ComboBox4.SelectedIndex = 1
            f.Tab2_CheckBox2.Checked = True
            f.Tab2_CheckBox3.Checked = True
            f.Tab2_TextBox1.Text = "2"
            f.Tab2_ComboBox5.SelectedIndex = 1
            f.OK.PerformClick()
            Assert.Equal(New String() {"General 3D", "LOW-SPEED-COMPRESSIBLE", "NO", "TOTAL-ENERGY", "YES", "YES", "2", "CE"}, m.Record("zalmeria_flow_assumption"))

            ' A new form reads the record that f's OK just saved.
            Dim g As New Form1()
            g.Show()
            Assert.Equal(New String() {"Low Speed Compressible", "Total Energy", "2", "Static Current Effects"},
                         Texts(g.Tab2_ComboBox2, g.Tab2_ComboBox4, g.Tab2_TextBox1, g.Tab2_ComboBox5))
            Assert.True(g.Tab2_CheckBox2.Checked AndAlso g.Tab2_CheckBox3.Checked)
            g.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub TableRowsAreKeptAndRounded()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            ' Selects outer row 2 before editing, so the 2a boxes show and edit that row.
            f.Tab4_GroupBox2_ComboBox1.SelectedIndex = 2
            f.Tab4_GroupBox2a_TextBox2.Text = "2.6"
            f.Tab4_GroupBox2_ComboBox2.SelectedIndex = 3
            f.Tab4_GroupBox2b_TextBox3.Text = "250"
            f.OK.PerformClick()
            Dim seg = m.Record("zalmeria_segregated_solver")
            ' DA(99)[2] is outer (2, 0); DA(36)[7] is inner (3, 1).
            Assert.Equal("3", seg(1 + 2))
            Assert.Equal("250", seg(1 + 99 + 1 + 7))
        End Using
    End Sub

    ' On a machine whose locale writes a decimal comma, the rows shown keep their fractions.
    <Fact>
    Public Sub TableRowsKeepFractionsUnderACommaLocale()
        ' Saved here so that the Finally block restores the thread culture and later tests are not
        ' run under German formatting.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Using m As New ModelFixture()
                Dim f As New Form1()
                f.Show()
                ' Switching away and back makes the boxes show row 0 again. Under de-DE,
                ' culture-bound text would be "0,75", and culture-bound parsing would read "0.75"
                ' as 75.
                f.Tab4_GroupBox2_ComboBox1.SelectedIndex = 1
                f.Tab4_GroupBox2_ComboBox1.SelectedIndex = 0
                f.Tab4_GroupBox2_ComboBox2.SelectedIndex = 1
                f.Tab4_GroupBox2_ComboBox2.SelectedIndex = 0
                Assert.Equal(New String() {"0.75", "0.01"}, Texts(f.Tab4_GroupBox2a_TextBox2, f.Tab4_GroupBox2b_TextBox2))
                f.OK.PerformClick()
                Dim seg = m.Record("zalmeria_segregated_solver")
                ' The stored record also keeps point-decimal text at outer (0, 0) and inner (0,
                ' 0).
                Assert.Equal(New String() {"0.75", "0.01"}, {seg(1), seg(1 + 99 + 1)})
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ' A value that OK cannot store gets a box; its record is not written and the dialog stays.
    <Fact>
    Public Sub OkReportsAValueItCannotStore()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            ' This box holds the solver record's whole-number third value (15 by default). 1E10 is
            ' 10,000,000,000, which is above Integer's largest value, 2,147,483,647.
            f.Tab4_GroupBox1_TextBox1.Text = "1E10"
            AnswerOk()
            f.OK.PerformClick()
            ' After the refusal the dialog stays open, and Record gives Nothing because the solver
            ' record was never written.
            Assert.True(f.Visible)
            Assert.Null(m.Record("zalmeria_solver"))
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub SolverListAndTurbulenceSwitchTheirInputs()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            Dim turbulent = New Control() {f.Tab4_GroupBox2a_TextBox5, f.Tab4_GroupBox2a_TextBox6, f.Tab4_GroupBox2b_TextBox5, f.Tab4_GroupBox2b_TextBox6,
                f.Tab4_GroupBox2c_CheckBox4, f.Tab4_GroupBox2c_CheckBox5, f.Tab4_GroupBox2d_TextBox2, f.Tab4_GroupBox2d_TextBox3, f.Tab4_GroupBox2d_TextBox4}
            ' Index 1 is the turbulent model. Its nine inputs are enabled only while it is chosen
            ' and are disabled again at Laminar (index 0).
            f.Tab2_ComboBox3.SelectedIndex = 1
            Assert.True(turbulent.All(Function(c) c.Enabled))
            f.Tab2_ComboBox3.SelectedIndex = 0
            Assert.True(turbulent.All(Function(c) Not c.Enabled))

            ' Index 2 is the FCBI-C element. It narrows the solver list to AMG1, and OK writes
            ' "CENTER" followed by "AMG1".
            f.Tab4_ComboBox0.SelectedIndex = 2
            Assert.Equal(New String() {"AMG1"}, f.Tab4_ComboBox1.Items.Cast(Of String)().ToArray())
            f.OK.PerformClick()
            Assert.Equal(New String() {"CENTER", "AMG1"}, m.Record("zalmeria_solver").Take(2).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AdvancedSettingsSavesAndReloadsItsRecord()
        ' The title is used exactly as spelled, since the record is looked up by that string.
        Const title = "outer_iteration_advanced_setings"
        Using m As New ModelFixture()
            Dim f As New Form2()
            f.Show()
            f.OK.PerformClick()
            Assert.Equal(New String() {"MASS", "0.0001", "ALL", "0.001", "SS", "2", "NO", "1E+21", "SIMPLE", "FIRST", "DEFAULT",
                "1", "1", "1", "1", "1", "1", "5", "5", "NO", "NO"}, m.Record(title))
            ' Reads the XML element name of each value. In PutTitle, S is String, D is Double, B
            ' is Boolean and L is anything else. So "2" (the sixth value) is stored as a string,
            ' the eight counts are stored as L, and no value is stored as B.
            Dim kinds = String.Concat(XDocument.Load(m.Path).Root.Elements("userdata").Single(Function(r) r.@title = title).Elements().Select(Function(v) v.Name.LocalName))
            Assert.Equal("SDSDSSSDSSSLLLLLLLLSS", kinds)

            Dim g As New Form2()
            g.Show()
            g.EPSER_TextBox.Text = "1E-5"
            g.MINITE_TextBox.Text = "10"
            g.PISO_CheckBox.Checked = True
            g.OK.PerformClick()
            Dim rec = m.Record(title)
            ' EPSER is value 1, MINITE is value 17 (an L) and PISO is value 20, which the checkbox
            ' turns into "YES".
            Assert.Equal(New String() {"1E-05", "10", "YES"}, {rec(1), rec(17), rec(20)})

            Dim h As New Form2()
            h.Show()
            Assert.Equal(New String() {"1E-05", "10"}, Texts(h.EPSER_TextBox, h.MINITE_TextBox))
            Assert.True(h.PISO_CheckBox.Checked)
            Assert.False(h.SKEWNESS_CheckBox.Checked)
            ' This edit is made only to be discarded: Cancel must leave the record equal to rec.
            h.MINITE_TextBox.Text = "20"
            h.Cancel.PerformClick()
            Assert.Equal(rec, m.Record(title))
        End Using
    End Sub

    <Fact>
    Public Sub CancelAndMissingFemapWriteNothing()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.Tab2_ComboBox1.SelectedIndex = 1
            f.Cancel.PerformClick()
            Assert.False(f.Visible)
            ' The fixture model starts with no elements, so an empty root shows that Cancel wrote
            ' nothing.
            Assert.Empty(XDocument.Load(m.Path).Root.Elements())

            ' With FEMAP_MODEL unset, the stub has no model path, so attaching raises error 429.
            ' The dialog must still open with its defaults, and OK must close it without touching
            ' the file at m.Path.
            Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
            Dim g As New Form1()
            g.Show()
            Assert.Equal(New String() {"Steady-State", "General 3D", "999"}, Texts(g.Tab1_ComboBox1, g.Tab2_ComboBox1, g.Tab4_GroupBox2a_TextBox1))
            g.OK.PerformClick()
            Assert.False(g.Visible)
            Assert.Empty(XDocument.Load(m.Path).Root.Elements())
        End Using
    End Sub

    ''' <summary>
    ''' Runs the box's Validating handlers without moving focus. OnValidating is protected, so it is
    ''' reached through reflection. The result is True when a handler refused the text.
    ''' </summary>
    Private Shared Function Validate(box As TextBox, text As String) As Boolean
        box.Text = text
        Dim args As New CancelEventArgs()
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {args})
        Return args.Cancel
    End Function

    <Fact>
    Public Sub SegregatedBoxesHaveValidatorsThatAcceptTheirBounds()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            ' Validate returns False both when a box accepts a value and when it has no handler at
            ' all. So the test reads Control's private Validating key and the protected Events
            ' list to prove that a handler is attached before it trusts the False.
            Dim key = GetType(Control).GetField("ValidatingEvent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
            Dim eventsOf = GetType(Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Box name suffix and a value on its bound (outer row 0 and inner row 0 are shown).
            Dim cases = New String(,) {
                {"2a_TextBox1", "1"}, {"2a_TextBox2", "2.0"}, {"2a_TextBox3", "1.0E-8"}, {"2a_TextBox4", "2.0"}, {"2a_TextBox5", "2.0"}, {"2a_TextBox6", "2.0"},
                {"2b_TextBox1", "0"}, {"2b_TextBox2", "1.0"}, {"2b_TextBox3", "1.0E-8"}, {"2b_TextBox4", "1.0"}, {"2b_TextBox5", "1.0"}, {"2b_TextBox6", "1.0"},
                {"2b_TextBox7", "1.0"}, {"2b_TextBox8", "1.0"}, {"2b_TextBox9", "1.0"}, {"2b_TextBox10", "1.0"},
                {"2d_TextBox1", "1"}, {"2d_TextBox2", "0"}, {"2d_TextBox3", "0"}, {"2d_TextBox4", "1"}}
            For i = 0 To cases.GetLength(0) - 1
                ' The true argument makes Find search nested group boxes, and Single requires
                ' exactly one match.
                Dim box = CType(f.Controls.Find("Tab4_GroupBox" & cases(i, 0), True).Single(), TextBox)
                Dim handlers = CType(eventsOf.GetValue(box), EventHandlerList)
                Assert.True(handlers(key) IsNot Nothing, box.Name & " has no Validating handler")
                ' Each value lies on its box's bound and must be accepted, so the bounds are
                ' inclusive, for example 1.0 for 2b_TextBox2 on inner row 0.
                Assert.False(Validate(box, cases(i, 1)), box.Name & " refused " & cases(i, 1))
            Next
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub WrongEntriesAreRefusedWithABox()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            ' The box is answered by a forms Timer that closes every open "Error" window.
            Dim boxes As Integer = 0
            ' A forms Timer ticks on the UI thread. It still fires while a modal window runs its
            ' own message loop, so it can close the "Error" form and let Validate return. Only
            ' windows listed in Application.OpenForms are found.
            Dim closer As New Timer() With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        For Each w In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Text = "Error").ToArray()
                                            boxes += 1
                                            w.Close()
                                        Next
                                    End Sub
            closer.Start()
            ' On inner row 0, 2 is above the accepted bound of 1.0. Once row 3 is shown, the range
            ' follows that row: 0.5 is refused and 2 is accepted.
            Assert.True(Validate(f.Tab4_GroupBox2b_TextBox2, "2"))
            f.Tab4_GroupBox2_ComboBox2.SelectedIndex = 3
            Assert.True(Validate(f.Tab4_GroupBox2b_TextBox2, "0.5"))
            Assert.False(Validate(f.Tab4_GroupBox2b_TextBox2, "2"))
            ' Text that is not a number is refused, and -1 is below the 0 that 2d_TextBox2
            ' accepts.
            Assert.True(Validate(f.Tab4_GroupBox2d_TextBox1, "abc"))
            Assert.True(Validate(f.Tab4_GroupBox2d_TextBox2, "-1"))
            closer.Stop()
            Assert.Equal(4, boxes)
            f.Dispose()
        End Using
    End Sub
End Class
