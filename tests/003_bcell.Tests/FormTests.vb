Imports System.Windows.Forms
Imports bcell

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormTests
    ' A set record as the form writes it: id, flag, n, then the five arrays.
    Private Shared Function BcellSet(i As Integer, id As Integer, reverse As String, cells As Integer()(), Optional rows As Integer = -1) As String
        Dim values As New List(Of Object) From {id, reverse, cells(0).Length}
        For Each col In cells
            values.AddRange(col.Cast(Of Object)())
        Next
        Return ModelFixture.UserData("boundary_cell_table_" & i, values.ToArray())
    End Function

    Private Shared Function Model(ParamArray records As String()) As String
        Return "<model><prop ID=""7"" type=""5"" title=""Flange"" /><prop ID=""8"" type=""17"" title=""Shell"" />" & String.Join("", records) & "</model>"
    End Function

    Private Shared ReadOnly TwoSets As String = Model(
        ModelFixture.UserData("boundary_cell_table", 2, 2),
        BcellSet(1, 1, "NO", {New Integer() {5}, New Integer() {1}, New Integer() {2}, New Integer() {3}, New Integer() {4}}),
        BcellSet(2, 2, "YES", {New Integer() {10, 11}, New Integer() {1, 5}, New Integer() {2, 6}, New Integer() {3, 7}, New Integer() {4, 8}}))

    Private Shared Function Cells(f As boundary_cell_form, row As Integer) As String()
        Return Enumerable.Range(0, 5).Select(Function(c) CStr(f.DataGridView.Rows(row).Cells(c).Value)).ToArray()
    End Function

    <Fact>
    Public Sub LoadShowsLastStoredSet()
        Using m As New ModelFixture(TwoSets)
            Dim f As New boundary_cell_form()
            f.Show()
            Assert.Equal(New Object() {1, 2}, f.table_number.Items.Cast(Of Object)().ToArray())
            Assert.Equal(1, f.table_number.SelectedIndex)
            Assert.True(f.CheckBox1.Checked)
            Assert.Equal(3, f.DataGridView.RowCount) ' two rows and the new-row line
            Assert.Equal(New String() {"10", "1", "2", "3", "4"}, Cells(f, 0))
            Assert.Equal(New String() {"11", "5", "6", "7", "8"}, Cells(f, 1))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LoadWithoutRecordDisablesEditing()
        Using m As New ModelFixture(Model())
            Dim f As New boundary_cell_form()
            f.Show()
            Assert.False(f.table_number.Enabled)
            Assert.False(f.GroupBox_table.Enabled)
            Assert.False(f.Table_Delete_Button.Enabled)
            Assert.False(f.Table_Save_Button.Enabled)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub OkWritesStoredSetsBackUnchanged()
        Using m As New ModelFixture(TwoSets)
            Dim f As New boundary_cell_form()
            f.Show()
            f.Table_OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(New String() {"2", "2"}, m.Record("boundary_cell_table"))
            Assert.Equal(New String() {"1", "NO", "1", "5", "1", "2", "3", "4"}, m.Record("boundary_cell_table_1"))
            Assert.Equal(New String() {"2", "YES", "2", "10", "11", "1", "5", "2", "6", "3", "7", "4", "8"}, m.Record("boundary_cell_table_2"))
        End Using
    End Sub

    <Fact>
    Public Sub AddOnEmptyModelThenOkWritesEmptySet()
        Using m As New ModelFixture(Model())
            Dim f As New boundary_cell_form()
            f.Show()
            f.Table_Add_Button.PerformClick()
            Assert.Equal(New Object() {1}, f.table_number.Items.Cast(Of Object)().ToArray())
            Assert.Equal(0, f.table_number.SelectedIndex)
            Assert.Equal(1, f.DataGridView.RowCount)
            f.CheckBox1.Checked = True
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"1", "1"}, m.Record("boundary_cell_table"))
            Assert.Equal(New String() {"1", "YES", "0"}, m.Record("boundary_cell_table_1"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveStoresEditedCellsRoundedToIntegers()
        Using m As New ModelFixture(Model(ModelFixture.UserData("boundary_cell_table", 1, 1),
                                          BcellSet(1, 1, "NO", {New Integer() {5}, New Integer() {1}, New Integer() {2}, New Integer() {3}, New Integer() {4}})))
            Dim f As New boundary_cell_form()
            f.Show()
            f.DataGridView.Rows(0).Cells(0).Value = "99"
            f.DataGridView.Rows(0).Cells(2).Value = "12.7"
            f.Table_Save_Button.PerformClick()
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"1", "NO", "1", "99", "1", "13", "3", "4"}, m.Record("boundary_cell_table_1"))
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingSetsKeepsTheEditOfTheSetLeft()
        Using m As New ModelFixture(TwoSets)
            Dim f As New boundary_cell_form()
            f.Show()
            f.DataGridView.Rows(1).Cells(4).Value = "44"
            f.CheckBox1.Checked = False
            f.table_number.SelectedIndex = 0
            Assert.Equal(New String() {"5", "1", "2", "3", "4"}, Cells(f, 0))
            Assert.False(f.CheckBox1.Checked)
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"2", "NO", "2", "10", "11", "1", "5", "2", "6", "3", "7", "4", "44"}, m.Record("boundary_cell_table_2"))
            Assert.Equal(New String() {"1", "NO", "1", "5", "1", "2", "3", "4"}, m.Record("boundary_cell_table_1"))
        End Using
    End Sub

    Private Shared ReadOnly ThreeSets As String = Model(
        ModelFixture.UserData("boundary_cell_table", 3, 3),
        BcellSet(1, 1, "NO", {New Integer() {1}, New Integer() {1}, New Integer() {1}, New Integer() {1}, New Integer() {1}}),
        BcellSet(2, 2, "YES", {New Integer() {2}, New Integer() {2}, New Integer() {2}, New Integer() {2}, New Integer() {2}}),
        BcellSet(3, 3, "NO", {New Integer() {3}, New Integer() {3}, New Integer() {3}, New Integer() {3}, New Integer() {3}}))

    ' The form on an empty model with one set added and the grid's new-row line current.
    Private Shared Function FormWithNewSet() As boundary_cell_form
        Dim f As New boundary_cell_form()
        f.Show()
        f.Table_Add_Button.PerformClick()
        f.DataGridView.CurrentCell = f.DataGridView(0, 0)
        Return f
    End Function

    ' Rows typed into the new-row line, ended with Enter, Tab and nothing, then one corrected.
    <Fact>
    Public Sub TypedRowsAreStoredAsTyped()
        Using m As New ModelFixture(Model())
            Dim f = FormWithNewSet()
            Dim g = f.DataGridView
            Type(g, Keys.Return, "1", "2", "3", "4", "5")
            g.CurrentCell = g(0, 1)
            Type(g, Keys.Tab, "6", "7", "8", "9", "10")
            Type(g, Keys.None, "11", "12", "13", "14", "15")
            f.Table_Save_Button.Focus()
            f.Table_Save_Button.PerformClick()
            g.Focus()
            g.CurrentCell = g(1, 1)
            Type(g, Keys.Return, "70")
            Assert.Equal(4, g.RowCount)
            f.Table_OK_Button.Focus()
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"1", "NO", "3", "1", "6", "11", "2", "70", "12", "3", "8", "13", "4", "9", "14", "5", "10", "15"}, m.Record("boundary_cell_table_1"))
        End Using
    End Sub

    ' In the new-row line a bad value and a row left with empty cells get the form's messages
    ' only; the user stays in the cell and the row is stored once it is complete.
    <Fact>
    Public Sub NewRowKeepsTheUserInACellTheFormRefuses()
        Using m As New ModelFixture(Model())
            Dim f = FormWithNewSet()
            Dim g = f.DataGridView
            AnswerOk()
            Type(g, Keys.Tab, ".")
            Assert.True(g.IsCurrentCellInEditMode)
            Assert.Equal(New Drawing.Point(0, 0), g.CurrentCellAddress)
            AnswerOk()
            Type(g, Keys.Return, "1", "2")
            Assert.Equal(New Drawing.Point(2, 0), g.CurrentCellAddress)
            Type(g, Keys.Return, "3", "4", "5")
            f.Table_OK_Button.Focus()
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"1", "NO", "1", "1", "2", "3", "4", "5"}, m.Record("boundary_cell_table_1"))
        End Using
    End Sub

    ' An empty cell of the new-row line can be left; a bad value there is still refused.
    <Fact>
    Public Sub UntouchedNewRowLineCanBeLeft()
        Using m As New ModelFixture(Model())
            Dim g = FormWithNewSet().DataGridView
            AnswerOk()
            Type(g, Keys.Tab, "")
            Assert.Equal(New Drawing.Point(1, 0), g.CurrentCellAddress)
            Type(g, Keys.Tab, ".")
            Assert.True(g.IsCurrentCellInEditMode)
            Assert.Equal(New Drawing.Point(1, 0), g.CurrentCellAddress)
        End Using
    End Sub

    Private Shared Sub DeleteSelected(f As boundary_cell_form)
        AnswerOk()
        f.Table_Delete_Button.PerformClick()
    End Sub

    ' Under Mono, removing the selected item raised SelectedIndexChanged with index -1 and the
    ' handler read Item(0): the set was never removed.
    <Fact>
    Public Sub DeleteMiddleSetKeepsIdGap()
        Using m As New ModelFixture(ThreeSets)
            Dim f As New boundary_cell_form()
            f.Show()
            f.table_number.SelectedIndex = 1
            DeleteSelected(f)
            Assert.Equal(New Object() {1, 3}, f.table_number.Items.Cast(Of Object)().ToArray())
            Assert.Equal(New String() {"3", "3", "3", "3", "3"}, Cells(f, 0))
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"2", "3"}, m.Record("boundary_cell_table"))
            Assert.Equal("1", m.Record("boundary_cell_table_1")(0))
            Assert.Equal(New String() {"3", "NO", "1", "3", "3", "3", "3", "3"}, m.Record("boundary_cell_table_2"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteLastSetFreesItsIdForTheNextAdd()
        Using m As New ModelFixture(ThreeSets)
            Dim f As New boundary_cell_form()
            f.Show()
            DeleteSelected(f)
            Assert.Equal(New Object() {1, 2}, f.table_number.Items.Cast(Of Object)().ToArray())
            Assert.Equal(1, f.table_number.SelectedIndex)
            Assert.True(f.CheckBox1.Checked)
            f.Table_Add_Button.PerformClick()
            Assert.Equal(New Object() {1, 2, 3}, f.table_number.Items.Cast(Of Object)().ToArray())
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"3", "3"}, m.Record("boundary_cell_table"))
            Assert.Equal(New String() {"2", "YES", "1", "2", "2", "2", "2", "2"}, m.Record("boundary_cell_table_2"))
            Assert.Equal(New String() {"3", "NO", "0"}, m.Record("boundary_cell_table_3"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteOnlySetClearsAll()
        Using m As New ModelFixture(Model(ModelFixture.UserData("boundary_cell_table", 1, 4),
                                          BcellSet(1, 4, "NO", {New Integer() {1}, New Integer() {1}, New Integer() {1}, New Integer() {1}, New Integer() {1}})))
            Dim f As New boundary_cell_form()
            f.Show()
            DeleteSelected(f)
            Assert.Empty(f.table_number.Items)
            Assert.False(f.Table_Delete_Button.Enabled)
            f.Table_OK_Button.PerformClick()
            Assert.Equal(New String() {"0", "0"}, m.Record("boundary_cell_table"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelWritesNothing()
        Using m As New ModelFixture(TwoSets)
            Dim before = IO.File.ReadAllText(m.Path)
            Dim f As New boundary_cell_form()
            f.Show()
            f.Table_Add_Button.PerformClick()
            f.Table_Cancal_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapOpensEmptyAndOkClosesWithoutWriting()
        Using m As New ModelFixture(Model())
            Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
            Dim f As New boundary_cell_form()
            f.Show()
            Assert.Empty(f.table_number.Items)
            AnswerOk()
            f.Table_OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Null(m.Record("boundary_cell_table"))
        End Using
    End Sub
End Class
