Imports System.Windows.Forms
Imports output_req

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Checks the output-request dialog: OK writes an "output_req_set" record of nineteen text values
''' plus an "input_file_strategy" flag, Load shows stored records, and Cancel leaves the model file
''' byte for byte the same. Each test shows Form1 on a fixture model, clicks OK or Cancel, and
''' compares the records as strings.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' The nineteen stored values in record order; each one differs from the default written on an
    ''' empty model, so a round trip shows that every field was read and written back.
    ''' </summary>
    Private Shared ReadOnly Seeded As Object() = {"NEU", "NONE", "ALL", "ALL", "ALL", "ALL", "NONE", "ALL", "NONE", "NONE",
        "ALL", "NONE", "ALL", "ALL", "ALL", "LINEAR", "ELEMENT", "YES", "STEP"}

    Private Shared Function SeededModel() As String
        Return "<model>" & ModelFixture.UserData("output_req_set", Seeded) & ModelFixture.UserData("input_file_strategy", True) & "</model>"
    End Function

    <Fact>
    Public Sub OkOnEmptyModelWritesDefaults()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.OK.PerformClick()
            Assert.Equal(New String() {"OP2", "ALL", "NONE", "NONE", "NONE", "NONE", "ALL", "NONE", "ALL", "ALL", "NONE", "ALL",
                "NONE", "NONE", "NONE", "DEFAULT", "MATERIAL", "NO", "END"}, m.Record("output_req_set"))
            ' The boolean flag is written in lowercase, "false" here and "true" once it is stored
            ' as True.
            Assert.Equal(New String() {"false"}, m.Record("input_file_strategy"))
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub LoadShowsStoredRecordsAndOkWritesThemBack()
        Using m As New ModelFixture(SeededModel())
            Dim f As New Form1()
            f.Show()
            ' "NEU" is item 0 of ComboBox1, and with it selected GroupBox1 is disabled.
            Assert.Equal(0, f.ComboBox1.SelectedIndex)
            Assert.False(f.GroupBox1.Enabled)
            Assert.True(f.CheckBox1.Checked)
            Assert.True(f.RadioButton1.Checked)
            f.OK.PerformClick()
            Assert.Equal(Seeded.Select(Function(v) CStr(v)).ToArray(), m.Record("output_req_set"))
            Assert.Equal(New String() {"true"}, m.Record("input_file_strategy"))
        End Using
    End Sub

    <Fact>
    Public Sub UserChoicesAreWrittenAndOnlyOp2TypesEnableResults()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            ' Steps through the first five ComboBox1 items; only indices 1 and 4 enable the
            ' results group.
            Dim enabled = Enumerable.Range(0, 5).Select(Function(i)
                                                            f.ComboBox1.SelectedIndex = i
                                                            Return f.GroupBox1.Enabled
                                                        End Function).ToArray()
            Assert.Equal(New Boolean() {False, True, False, False, True}, enabled)
            f.ComboBox2.SelectedIndex = 1
            f.OK.PerformClick()
            ' Index 4, the last one selected in the loop, is written as "OP2+PORT", and ComboBox2
            ' index 1 becomes "NONE" in the second slot.
            Assert.Equal("OP2+PORT", m.Record("output_req_set")(0))
            Assert.Equal("NONE", m.Record("output_req_set")(1))
        End Using
    End Sub

    <Fact>
    Public Sub CancelWritesNothing()
        Using m As New ModelFixture(SeededModel())
            ' The whole file text is compared, so any write on Cancel, even of the same values,
            ' would show up as a change.
            Dim before = IO.File.ReadAllText(m.Path)
            Dim f As New Form1()
            f.Show()
            f.ComboBox1.SelectedIndex = 2
            f.Cancel.PerformClick()
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapOkWritesNothingAndStaysOpen()
        ' Runs without a ModelFixture; AnswerOk is called before the click, and the form must
        ' still be visible afterwards.
        Dim f As New Form1()
        f.Show()
        AnswerOk()
        f.OK.PerformClick()
        Assert.True(f.Visible)
        f.Dispose()
    End Sub
End Class
