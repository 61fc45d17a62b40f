Imports System.Windows.Forms
Imports bolt

''' <summary>
''' Tests for bolt_table_form. A table record holds: id, a type value, a time, the row count n, and
''' then n sequence numbers, n bolt numbers and n factors, grouped by column.
''' </summary>
Public Class TableFormTests
    ''' <summary>
    ''' Example: Table(1, 1, 1, 2.5, {1, 2}, {3, 4}, {0.5, 1.0}) gives the fields 1, 1, 2.5, 2, 1,
    ''' 2, 3, 4, 0.5, 1. The count comes from seq.Length alone, so the bolts and factors arrays must
    ''' have the same length.
    ''' </summary>
    Private Shared Function Table(i As Integer, id As Integer, type As Integer, time As Double, seq As Integer(), bolts As Integer(), factors As Double()) As String
        Dim values As New List(Of Object) From {id, type, time, seq.Length}
        values.AddRange(seq.Cast(Of Object)())
        values.AddRange(bolts.Cast(Of Object)())
        values.AddRange(factors.Cast(Of Object)())
        Return ModelFixture.UserData("bolt_table_" & i, values.ToArray())
    End Function

    Private Shared Function Ids(f As bolt_table_form) As Object()
        Return f.table_number.Items.Cast(Of Object)().ToArray()
    End Function

    <Fact>
    Public Sub AddOnEmptyModelThenOkWritesNewTable()
        Using m As New ModelFixture(Form1Tests.Model())
            Dim f As New bolt_table_form()
            f.Show()
            ' GroupBox_table stays disabled until a table exists. Add creates table 1 with
            ' RadioButton1 checked, and OK writes it as type 0, time 0 and zero rows.
            Assert.False(f.GroupBox_table.Enabled)
            f.Table_Add_Button.PerformClick()
            Assert.True(f.RadioButton1.Checked)
            f.Table_OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(New String() {"1", "1"}, m.Record("bolt_table"))
            Assert.Equal(New String() {"1", "0", "0", "0"}, m.Record("bolt_table_1"))
        End Using
    End Sub

    <Fact>
    Public Sub StoredTablesLoadAndEditedCellIsSaved()
        Using m As New ModelFixture(Form1Tests.Model(
                ModelFixture.UserData("bolt_table", 2, 2),
                Table(1, 1, 1, 2.5, {1, 2}, {3, 4}, {0.5, 1.0}),
                Table(2, 2, 0, 0.0, {1}, {1}, {1.0})))
            Dim f As New bolt_table_form()
            f.Show()
            Assert.Equal(New Object() {1, 2}, Ids(f))
            ' Loading selects the last table (index 1). Switching to index 0 shows type 1 as
            ' RadioButton2, time 2.5, and bolt 3 in column 1 of row 0. The grid columns are
            ' therefore sequence, bolt and factor.
            Assert.Equal(1, f.table_number.SelectedIndex)
            f.table_number.SelectedIndex = 0
            Assert.True(f.RadioButton2.Checked)
            Assert.Equal("2.5", f.table_time.Text)
            Assert.Equal("3", CStr(f.DataGridView.Rows(0).Cells(1).Value))
            ' Row 1, column 2 is the second factor, so OK writes 0.75 as the last field of table
            ' 1. Table 2 is rewritten unchanged, with its 0.0 time written as "0".
            f.DataGridView.Rows(1).Cells(2).Value = "0.75"
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"2", "2"}, m.Record("bolt_table"))
            Assert.Equal(New String() {"1", "1", "2.5", "2", "1", "2", "3", "4", "0.5", "0.75"}, m.Record("bolt_table_1"))
            Assert.Equal(New String() {"2", "0", "0", "1", "1", "1", "1"}, m.Record("bolt_table_2"))
        End Using
    End Sub

    ''' <summary>
    ''' Three one-row tables whose time, sequence, bolt and factor all equal the id. This makes it
    ''' easy to see which table ended up in which record slot after a delete.
    ''' </summary>
    Private Shared ReadOnly ThreeTables As String = Form1Tests.Model(
        ModelFixture.UserData("bolt_table", 3, 3),
        Table(1, 1, 0, 1.0, {1}, {1}, {1.0}),
        Table(2, 2, 0, 2.0, {2}, {2}, {2.0}),
        Table(3, 3, 1, 3.0, {3}, {3}, {3.0}))

    ' Under Mono, removing the selected item raised SelectedIndexChanged with index -1 and the
    ' handler read Item(0): the table was never removed.
    <Fact>
    Public Sub DeleteMiddleKeepsIdGapAndDeleteLastFreesItsId()
        Using m As New ModelFixture(ThreeTables)
            Dim f As New bolt_table_form()
            f.Show()
            ' Deleting id 2 moves the selection to table 3, which is why time "3" is shown. OK
            ' writes a count of 2, a highest id of 3, and table 3's fields into bolt_table_2.
            f.table_number.SelectedIndex = 1
            AnswerOk()
            f.Table_Delete_Button.PerformClick()
            Assert.Equal(New Object() {1, 3}, Ids(f))
            Assert.Equal("3", f.table_time.Text)
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"2", "3"}, m.Record("bolt_table"))
            Assert.Equal(New String() {"1", "0", "1", "1", "1", "1", "1"}, m.Record("bolt_table_1"))
            Assert.Equal(New String() {"3", "1", "3", "1", "3", "3", "3"}, m.Record("bolt_table_2"))
        End Using
        Using m As New ModelFixture(ThreeTables)
            Dim f As New bolt_table_form()
            f.Show()
            ' The default selection is the last table, so Delete removes id 3 and the highest id
            ' becomes 2. Add then reuses id 3 for an empty table: type 0, time 0, row count 0.
            AnswerOk()
            f.Table_Delete_Button.PerformClick()
            Assert.Equal(New Object() {1, 2}, Ids(f))
            f.Table_Add_Button.PerformClick()
            Assert.Equal(New Object() {1, 2, 3}, Ids(f))
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"3", "3"}, m.Record("bolt_table"))
            Assert.Equal(New String() {"2", "0", "2", "1", "2", "2", "2"}, m.Record("bolt_table_2"))
            Assert.Equal(New String() {"3", "0", "0", "0"}, m.Record("bolt_table_3"))
        End Using
    End Sub

    ' Seq. # and Bolt # are stored as whole numbers: a typed "2.5" was accepted and stored as 2.
    <Fact>
    Public Sub DecimalSequenceNumberIsRefused()
        Using m As New ModelFixture(Form1Tests.Model())
            Dim f As New bolt_table_form()
            f.Show()
            f.Table_Add_Button.PerformClick()
            Dim g = f.DataGridView
            ' Puts the current cell on the new row's sequence cell. After "2.5" and Tab, the cell
            ' is expected to stay at column 0, row 0 with the row's whole-number error set.
            ' AnswerOk is armed because a message box is expected.
            g.CurrentCell = g(0, 0)
            AnswerOk()
            Type(g, Keys.Tab, "2.5")
            Assert.Equal(New Drawing.Point(0, 0), g.CurrentCellAddress)
            Assert.Equal("Please enter a whole number", g.Rows(0).ErrorText)
            f.Dispose()
        End Using
    End Sub

    ' Under Mono, Close validated the empty, disabled time box and the dialog stayed open.
    <Fact>
    Public Sub CancelWithoutTablesClosesAndWritesNothing()
        Using m As New ModelFixture(Form1Tests.Model())
            ' Takes the whole file text before the form opens. Cancel must leave the file exactly
            ' as it was, not just its records.
            Dim before = IO.File.ReadAllText(m.Path)
            Dim f As New bolt_table_form()
            f.Show()
            f.Table_Cancal_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapOpensEmptyAndOkClosesWithoutWriting()
        Using m As New ModelFixture(Form1Tests.Model())
            ' With FEMAP_MODEL cleared, the table list opens empty. OK is expected to raise a
            ' message box and close the form without writing a bolt_table header.
            Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
            Dim f As New bolt_table_form()
            f.Show()
            Assert.Empty(f.table_number.Items)
            AnswerOk()
            f.Table_OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Null(m.Record("bolt_table"))
        End Using
    End Sub
End Class
