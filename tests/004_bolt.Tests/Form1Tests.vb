Imports System.Windows.Forms
Imports bolt

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests for the bolt main form, run against a model file set up by ModelFixture. Parallel test
''' runs are turned off for the assembly because these tests change process-wide state, such as the
''' FEMAP_MODEL variable and Application.OpenForms.
''' </summary>
Public Class Form1Tests
    Friend Shared Function Model(ParamArray records As String()) As String
        Return "<model><prop ID=""7"" type=""5"" title=""Flange"" /><prop ID=""8"" type=""17"" title=""Shell"" />" & String.Join("", records) & "</model>"
    End Function

    ''' <summary>
    ''' Builds the bolt_option record in this order: the table flag, a mode value and then seven
    ''' numbers. The mode value 1 loads as RadioButton2, while the empty model's 0 comes with
    ''' RadioButton1.
    ''' </summary>
    Private Shared Function Options(table As Boolean) As String
        Return ModelFixture.UserData("bolt_option", table, 1, 5, 2.5, 0.02, 0.3, 0.00001, 100000.0, 0.7)
    End Function

    <Fact>
    Public Sub LoadListsBoltPropertiesAndStoredOptions()
        Using m As New ModelFixture(Model(Options(False)))
            Dim f As New Form1()
            f.Show()
            Assert.Equal(New Object() {"7..Flange"}, f.Apply_to.Items.Cast(Of Object)().ToArray())
            Assert.False(f.CheckBox1.Checked)
            Assert.True(f.RadioButton2.Checked)
            ' The stored numbers do not load in stored order. The last one (0.7) goes to TextBox7,
            ' ahead of 1E-05 and 100000. Doubles come back as text, so 0.00001 reads "1E-05" and
            ' 100000.0 reads "100000".
            Assert.Equal(New String() {"5", "2.5", "0.02", "0.3", "0.7", "1E-05", "100000"},
                         {f.TextBox3.Text, f.TextBox4.Text, f.TextBox5.Text, f.TextBox6.Text, f.TextBox7.Text, f.TextBox8.Text, f.TextBox9.Text})
            f.Close()
        End Using
    End Sub

    ' A stored "no table" flag left "Bolt Tables..." enabled (only the no-record branch disabled it).
    <Fact>
    Public Sub StoredTableFlagSetsBoltTablesButton()
        Using m As New ModelFixture(Model(Options(False)))
            Dim f As New Form1()
            f.Show()
            Assert.False(f.Button1.Enabled)
            f.Close()
        End Using
        ' With the flag set, Button1 is enabled and TextBox3 is disabled. This is the same pairing
        ' that CheckBox1 produces in TableCheckBoxTogglesControls.
        Using m As New ModelFixture(Model(Options(True)))
            Dim f As New Form1()
            f.Show()
            Assert.True(f.Button1.Enabled)
            Assert.False(f.TextBox3.Enabled)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub OkWritesStoredBoltsAndOptionsBack()
        ' Seeds a "bolt" header of 2, 2 and two bolt records. OK must write every field back
        ' unchanged, so values such as 20.25 must survive the round trip as text.
        Using m As New ModelFixture(Model(
                ModelFixture.UserData("bolt", 2, 2),
                ModelFixture.UserData("bolt_1", 1, 10.5, "7..Flange", 0, 0.1),
                ModelFixture.UserData("bolt_2", 2, 20.25, "7..Flange", 0, 0.2),
                Options(True)))
            Dim f As New Form1()
            f.Show()
            f.OK_Button.PerformClick()
            ' OK closes and disposes the form. The records are checked only after that.
            Assert.True(f.IsDisposed)
            Assert.Equal(New String() {"2", "2"}, m.Record("bolt"))
            Assert.Equal(New String() {"1", "10.5", "7..Flange", "0", "0.1"}, m.Record("bolt_1"))
            Assert.Equal(New String() {"2", "20.25", "7..Flange", "0", "0.2"}, m.Record("bolt_2"))
            ' The flag is written as lowercase "true", followed by the mode and the seven numbers
            ' in stored order. This is not the on-screen TextBox3 to TextBox9 order.
            Assert.Equal(New String() {"true", "1", "5", "2.5", "0.02", "0.3", "1E-05", "100000", "0.7"}, m.Record("bolt_option"))
        End Using
    End Sub

    ' Under Mono, Close validated the hidden, empty per-bolt boxes and the dialog stayed open.
    <Fact>
    Public Sub OkOnEmptyModelWritesDefaultsAndCloses()
        Using m As New ModelFixture(Model())
            Dim f As New Form1()
            f.Show()
            Assert.False(f.Button1.Enabled)
            Assert.True(f.RadioButton1.Checked)
            Assert.Equal("1", f.TextBox3.Text)
            f.OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(New String() {"0", "0"}, m.Record("bolt"))
            Assert.Equal(New String() {"false", "0", "1", "0", "0.01", "0", "1E-06", "1000000", "0"}, m.Record("bolt_option"))
        End Using
    End Sub

    <Fact>
    Public Sub EditedOptionsAreSaved()
        Using m As New ModelFixture(Model())
            Dim f As New Form1()
            f.Show()
            f.RadioButton2.Checked = True
            f.TextBox3.Text = "4"
            f.TextBox7.Text = "0.5"
            f.OK_Button.PerformClick()
            ' Only the edited fields change. RadioButton2 gives 1 in the second place, TextBox3
            ' gives the third field, and TextBox7 gives the last field, which confirms that
            ' TextBox7 pairs with the final stored value.
            Assert.Equal(New String() {"false", "1", "4", "0", "0.01", "0", "1E-06", "1000000", "0.5"}, m.Record("bolt_option"))
        End Using
    End Sub

    <Fact>
    Public Sub TableCheckBoxTogglesControls()
        Using m As New ModelFixture(Model())
            Dim f As New Form1()
            f.Show()
            f.CheckBox1.Checked = True
            ' Checking CheckBox1 enables only Button1 and disables TextBox3, TextBox4 and
            ' GroupBox1. Unchecking it reverses all four.
            Assert.Equal({True, False, False, False}, {f.Button1.Enabled, f.TextBox3.Enabled, f.TextBox4.Enabled, f.GroupBox1.Enabled})
            f.CheckBox1.Checked = False
            Assert.Equal({False, True, True, True}, {f.Button1.Enabled, f.TextBox3.Enabled, f.TextBox4.Enabled, f.GroupBox1.Enabled})
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub BoltTablesButtonOpensTableDialog()
        Using m As New ModelFixture(Model())
            Dim f As New Form1()
            f.Show()
            f.CheckBox1.Checked = True
            ' ClickWhenOpen has to be armed before Button1 is clicked. The table dialog is modal,
            ' so PerformClick does not return until the dialog closes. When the timer finds the
            ' dialog, the lambda adds one table and hands back the OK button for ClickWhenOpen to
            ' click.
            ClickWhenOpen(Of bolt_table_form)(Function(d)
                                                  d.Table_Add_Button.PerformClick()
                                                  Return d.Table_OK_Button
                                              End Function)
            f.Button1.PerformClick()
            ' The dialog's OK writes a table header of 1, 1 while the main form stays open.
            Assert.Equal(New String() {"1", "1"}, m.Record("bolt_table"))
            Assert.False(f.IsDisposed)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapOpensEmptyAndOkClosesWithoutWriting()
        Using m As New ModelFixture(Model())
            ' Clearing FEMAP_MODEL for the process is expected to make the form open with an empty
            ' Apply_to list. OK then writes no "bolt" or "bolt_option" record, even though the
            ' model file exists. AnswerOk is armed because a message box is expected here.
            Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
            Dim f As New Form1()
            f.Show()
            Assert.Empty(f.Apply_to.Items)
            AnswerOk()
            f.OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Null(m.Record("bolt"))
            Assert.Null(m.Record("bolt_option"))
        End Using
    End Sub
End Class
