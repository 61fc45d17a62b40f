Imports System.Windows.Forms
Imports tmc_set

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    ''' <summary>
    ''' With no stored record, the form starts on the first analysis choice. OK writes a 30-value
    ''' tmc_set record and hides the form.
    ''' </summary>
    <Fact>
    Public Sub OkOnEmptyModelWritesStructureOnly()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            Assert.Equal(0, f.ComboBox1.SelectedIndex)
            f.OK.PerformClick()
            Assert.Equal(New String() {"NO", "STEADY-STATE", "0", "CURRENT", "-1", "SPARSE", "0", "0", "0", "0", "0", "FULL-NEWTON",
                "NO", "0", "0", "0", "0", "0", "BATHE", "CONSISTENT", "0", "0", "OFF", "0", "NO", "NO", "NO", "0", "0", "0"}, m.Record("tmc_set"))
            Assert.False(f.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' Choosing analysis 1 fills the defaults: one step table row and 15 in TextBox6. The record
    ''' then has 32 values. RowCount minus one leaves out the grid's empty new row.
    ''' </summary>
    <Fact>
    Public Sub ChoosingAnAnalysisResetsFieldsToDefaults()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.ComboBox1.SelectedIndex = 1
            Assert.Equal(1, f.DataGridView.RowCount - 1)
            Assert.Equal("15", f.TextBox6.Text)
            f.OK.PerformClick()
            Assert.Equal(New String() {"ONEWAY", "STEADY-STATE", "DEFAULT", "CURRENT", "1", "1", "1", "SPARSE", "0", "0", "0", "0", "0",
                "FULL-NEWTON", "NO", "15", "1", "1", "0.001", "0", "BATHE", "CONSISTENT", "1", "0.5", "OFF", "10", "NO", "NO", "NO",
                "1E+30", "1", "1"}, m.Record("tmc_set"))
        End Using
    End Sub

    ' A three-row step table and a start time that is no list item survive Load and OK unchanged.
    <Fact>
    Public Sub StoredSettingsRoundTrip()
        ' The seed holds three step rows, given as a count, three step counts and three sizes. Its
        ' start time, "2.5", is not a list item.
        Dim seed = ModelFixture.UserData("tmc_set", "ONEWAY", "TRANSIENT", "2.5", "SPECIFIED", 3, 1, 2, 3, 0.5, 1.0, 1.5, "ITERATIVE",
            500, 0.000002, 0.0002, 0.00000002, 2.0, "MODIFIED-NEWTON", "YES", 20, 2, 3, 0.002, 0.1, "ALPHA", "LUMPED", 0.7, 0.6,
            "ATS", 12, "CORNER", "YES", "NO", 500.0, 0.9, 0.8)
        Using m As New ModelFixture("<model>" & seed & "</model>")
            Dim before = m.Record("tmc_set")
            Dim f As New Form1()
            f.Show()
            Assert.Equal(3, f.DataGridView.RowCount - 1)
            Assert.True(f.TextBox11.Enabled)
            f.OK.PerformClick()
            ' The record after OK must equal the seeded one value for value, so Load and OK read
            ' and write the same layout.
            Assert.Equal(before, m.Record("tmc_set"))
        End Using
    End Sub

    ''' <summary>
    ''' Each choice is set in turn, and the field it governs is checked right after it. Close ends
    ''' the test without OK, so no record is written.
    ''' </summary>
    <Fact>
    Public Sub ChoicesEnableTheirFields()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.ComboBox1.SelectedIndex = 1
            f.ComboBox4.SelectedIndex = 1
            Assert.True(f.DataGridView.Enabled)
            f.ComboBox2.SelectedIndex = 1
            f.ComboBox6.SelectedIndex = 2
            Assert.True(f.TextBox11.Enabled)
            Assert.False(f.TextBox12.Enabled)
            f.CheckBox2.Checked = True
            Assert.True(f.TextBox13.Enabled)
            f.CheckBox5.Checked = True
            Assert.True(f.TextBox14.Enabled)
            f.ComboBox5.SelectedIndex = 1
            Assert.Equal("1000", f.TextBox1.Text)
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Cancel hides the form and writes no record, even after a choice was changed.
    ''' </summary>
    <Fact>
    Public Sub CancelWritesNothing()
        Using m As New ModelFixture()
            Dim f As New Form1()
            f.Show()
            f.ComboBox1.SelectedIndex = 2
            f.Cancel.PerformClick()
            Assert.Null(m.Record("tmc_set"))
            Assert.False(f.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' No ModelFixture is opened here, so OK runs without a model, and the form still closes.
    ''' </summary>
    <Fact>
    Public Sub WithoutFemapOkClosesAndWritesNothing()
        Dim f As New Form1()
        f.Show()
        AnswerOk()
        f.OK.PerformClick()
        Assert.False(f.Visible)
    End Sub
End Class
