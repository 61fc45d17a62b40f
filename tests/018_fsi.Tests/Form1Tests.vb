Imports System.Data
Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    ' A small meshed model: curves 3 4, surfaces 5 6, elements 7 10.
    Private Shared Function Model(ParamArray records As String()) As String
        ' Any records given are appended after the geometry, inside the one model element.
        Return "<model><curve ID=""3"" /><curve ID=""4"" /><surface ID=""5"" /><surface ID=""6"" />" &
            "<elem ID=""7"" /><elem ID=""10"" />" & String.Join("", records) & "</model>"
    End Function

    ' Two stored boundaries: 1 in 2D on element 7 edge 3, 2 in 3D on surfaces 5 6.
    Private Shared ReadOnly Stored As String() = {
        ModelFixture.UserData("fsi_data", 2, 2, 1, 1, 2, 2),
        ModelFixture.UserData("fsi_2d_1", 1, 4, 1, 7, 1, 3, 1),
        ModelFixture.UserData("fsi_3d_2", 2, 5, 6, 0, 0, 0)}

    ' A grid is filled by binding a new table that already holds the rows.
    Private Shared Sub Fill(grid As DataGridView, columns As String(), ParamArray rows As Object()())
        ' Columns are added untyped, so each cell keeps the value given; binding a new table
        ' replaces whatever the grid showed before.
        Dim t As New DataTable
        For Each c In columns
            t.Columns.Add(c)
        Next
        For Each r In rows
            t.Rows.Add(r)
        Next
        grid.DataSource = t
    End Sub

    Private Shared Function Rows(grid As DataGridView) As String()
        ' The grid's empty new-row line is skipped, and each row's cells are joined with commas,
        ' so an element/edge row reads "7,3".
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow) _
            .Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value.ToString()))).ToArray()
    End Function

    Private Shared Sub Answer(line As String)
        ' Standard input is replaced with this one line for the next Pick to read its IDs from; a
        ' later read finds end of input.
        Console.SetIn(New IO.StringReader(line & vbLf))
    End Sub

    <Fact>
    Public Sub OpenEmptyModelDisablesEditors()
        Using m As New ModelFixture(Model())
            Dim f As New Global.fsi.Form1()
            f.Show()
            ' With no stored boundary, every editor stays disabled until Add creates one.
            Assert.False(f.fsi_number.Enabled)
            Assert.False(f.model_type.Enabled)
            Assert.False(f.GroupBox.Enabled)
            Assert.False(f.Delete_Button.Enabled)
            Assert.False(f.Save_Button.Enabled)
            Assert.False(f.Pick_Button.Enabled)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub OpenWithRecordsShowsLastThenSelected()
        Using m As New ModelFixture(Model(Stored))
            Dim f As New Global.fsi.Form1()
            f.Show()
            ' fsi_data in Stored reads 2, 2, then one id and type pair per boundary: (1, 1) for
            ' the 2D boundary and (2, 2) for the 3D one; boundary 2 is shown on opening.
            Assert.Equal(New Object() {1, 2}, f.fsi_number.Items.Cast(Of Object)().ToArray())
            Assert.Equal("2", f.fsi_number.Text)
            Assert.Equal("General 3D", f.model_type.Text)
            Assert.Equal(New String() {"5", "6"}, Rows(f.DataGridView_3d_1))
            ' Index 0 loads boundary 1 from fsi_2d_1: its 2D type, the Element mode and one
            ' element/edge row.
            f.fsi_number.SelectedIndex = 0
            Assert.Equal("2D in YZ", f.model_type.Text)
            Assert.Equal("Element", f.ComboBox_2D.Text)
            Assert.Equal(New String() {"7,3"}, Rows(f.DataGridView_2d_2))
            f.Close()
        End Using
    End Sub

    ' Surfaces keep no repeats.
    <Fact>
    Public Sub AddThenOkWrites3DRecord()
        Using m As New ModelFixture(Model())
            Dim f As New Global.fsi.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            ' Surface 5 is entered twice, but the written record lists it once.
            Fill(f.DataGridView_3d_1, {"Surface Number"}, {5}, {5}, {6})
            f.OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            ' The 3D record is a count, the surfaces, then three zeros: 2, 5, 6, 0, 0, 0.
            Assert.Equal(New String() {"2", "5", "6", "0", "0", "0"}, m.Record("fsi_3d_1"))
            ' For one new 3D boundary, fsi_data is count 1, shown number 1, then id 1 with type 2.
            Assert.Equal(New String() {"1", "1", "1", "2"}, m.Record("fsi_data"))
        End Using
    End Sub

    ' Element/edge pairs keep repeats of an element.
    <Fact>
    Public Sub TwoDElementPairsAreWrittenAsEntered()
        Using m As New ModelFixture(Model())
            Dim f As New Global.fsi.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            ' model_type index 0 is "2D in YZ"; choosing it swaps the 3D group and combo for the
            ' 2D ones.
            f.model_type.SelectedIndex = 0
            Assert.True(f.GroupBox_2D.Visible)
            Assert.True(f.ComboBox_2D.Visible)
            Assert.False(f.GroupBox_3D.Visible)
            Assert.False(f.ComboBox_3D.Visible)
            f.ComboBox_2D.SelectedIndex = 1
            Fill(f.DataGridView_2d_2, {"Element", "Edge"}, {7, 3}, {7, 4})
            f.OK_Button.PerformClick()
            ' Elements and edges are written as two counted lists, 2, 7, 7 and then 2, 3, 4, with
            ' element 7 kept twice.
            Assert.Equal(New String() {"0", "2", "7", "7", "2", "3", "4", "1"}, m.Record("fsi_2d_1"))
            ' Type 1 in fsi_data marks a 2D boundary.
            Assert.Equal(New String() {"1", "1", "1", "1"}, m.Record("fsi_data"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesNothingToTheModel()
        Using m As New ModelFixture(Model())
            Dim before = IO.File.ReadAllText(m.Path)
            Dim f As New Global.fsi.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            Fill(f.DataGridView_3d_1, {"Surface Number"}, {5})
            ' Save keeps the edit on the form only, and the model file text is unchanged
            ' afterwards.
            f.Save_Button.PerformClick()
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesWithoutWriting()
        Using m As New ModelFixture(Model())
            Dim before = IO.File.ReadAllText(m.Path)
            Dim f As New Global.fsi.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            Fill(f.DataGridView_3d_1, {"Surface Number"}, {5})
            ' Cancal_Button disposes the form and leaves the model text unchanged.
            f.Cancal_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
        End Using
    End Sub

    ' The boundary left by a number change keeps its rows.
    <Fact>
    Public Sub NumberChangeKeepsTheEntryLeft()
        Using m As New ModelFixture(Model())
            Dim f As New Global.fsi.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            f.Add_Button.PerformClick()
            ' The fill goes to boundary 2, the one shown after the second Add; surface 9 is
            ' written even though the model has no surface 9.
            Fill(f.DataGridView_3d_1, {"Surface Number"}, {9})
            f.fsi_number.SelectedIndex = 0
            f.OK_Button.PerformClick()
            Assert.Equal(New String() {"1", "9", "0", "0", "0"}, m.Record("fsi_3d_2"))
            ' Boundary 1 was never filled, so its record is a zero count followed by the three
            ' zeros.
            Assert.Equal(New String() {"0", "0", "0", "0"}, m.Record("fsi_3d_1"))
        End Using
    End Sub

    ' A model type changed on screen and then Add: the entry left becomes a 2D entry.
    <Fact>
    Public Sub ModelTypeChangeThenAddRetypesTheEntryLeft()
        Using m As New ModelFixture(Model())
            Dim f As New Global.fsi.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            f.Add_Button.PerformClick()
            ' Boundary 1 is shown and made 2D before the third Add.
            f.fsi_number.SelectedIndex = 0
            f.model_type.SelectedIndex = 0
            f.Add_Button.PerformClick()
            f.OK_Button.PerformClick()
            ' Three boundaries with number 3 shown, then pairs (1, 2D), (2, 3D) and (3, 2D); each
            ' type gives its record the name prefix fsi_2d_ or fsi_3d_.
            Assert.Equal(New String() {"3", "3", "1", "1", "2", "2", "3", "1"}, m.Record("fsi_data"))
            Assert.NotNull(m.Record("fsi_2d_1"))
            Assert.NotNull(m.Record("fsi_3d_2"))
            Assert.NotNull(m.Record("fsi_2d_3"))
        End Using
    End Sub

    <Fact>
    Public Sub PickFillsTheGrids()
        Using m As New ModelFixture(Model())
            Dim f As New Global.fsi.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            ' "5 6" gives two surface rows while the 3D grid shows; later, in Element mode, "7 3"
            ' gives one element/edge row.
            Answer("5 6")
            f.Pick_Button.PerformClick()
            Assert.Equal(New String() {"5", "6"}, Rows(f.DataGridView_3d_1))
            f.model_type.SelectedIndex = 0
            f.ComboBox_2D.SelectedIndex = 1
            Answer("7 3")
            f.Pick_Button.PerformClick()
            Assert.Equal(New String() {"7,3"}, Rows(f.DataGridView_2d_2))
            f.Close()
        End Using
    End Sub

    ' A cancelled pick (no answer at the prompt) keeps the surfaces picked before.
    <Fact>
    Public Sub CancelledPickKeepsTheGrid()
        Using m As New ModelFixture(Model())
            Dim f As New Global.fsi.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            Answer("5 6")
            f.Pick_Button.PerformClick()
            ' The second Pick finds standard input used up and so is cancelled, which leaves 5 and
            ' 6 in the grid.
            f.Pick_Button.PerformClick()
            Assert.Equal(New String() {"5", "6"}, Rows(f.DataGridView_3d_1))
            f.Close()
        End Using
    End Sub

    ' Answers the next modal box with OK (a forms Timer closes it, DESIGN §8).
    Private Shared Sub ConfirmNextBox(owner As Form)
        ' This must be armed before the click: a modal box blocks PerformClick, and this timer
        ' ticks on the same thread inside that box's message loop.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Any open form other than owner is taken as the box; it closes
                               ' with DialogResult OK and the timer stops, so only one box is
                               ' answered.
                               For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot owner).ToList()
                                   t.Stop()
                                   box.DialogResult = DialogResult.OK
                                   box.Close()
                               Next
                           End Sub
        t.Start()
    End Sub

    ' Deleting the last boundary (confirmed) shows the one before; OK writes the rest.
    <Fact>
    Public Sub DeleteLastEntryKeepsTheOther()
        Using m As New ModelFixture(Model(Stored))
            Dim f As New Global.fsi.Form1()
            f.Show()
            ConfirmNextBox(f)
            ' Delete acts on the shown boundary 2; after the confirmation, boundary 1 is shown.
            f.Delete_Button.PerformClick()
            Assert.Equal(New Object() {1}, f.fsi_number.Items.Cast(Of Object)().ToArray())
            Assert.Equal("2D in YZ", f.model_type.Text)
            f.OK_Button.PerformClick()
            ' Only boundary 1 remains, and its 2D record is written back with its stored values.
            Assert.Equal(New String() {"1", "1", "1", "1"}, m.Record("fsi_data"))
            Assert.Equal(New String() {"1", "4", "1", "7", "1", "3", "1"}, m.Record("fsi_2d_1"))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapNothingIsWritten()
        ' A GUID-named path to a file that does not exist, so the form opens with no boundaries.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "femap_" & Guid.NewGuid().ToString("N") & ".xml")
        Environment.SetEnvironmentVariable("FEMAP_MODEL", path)
        Dim f As New Global.fsi.Form1()
        f.Show()
        Assert.Equal(0, f.fsi_number.Items.Count)
        ' OK brings up a box here; once it is answered, the form closes without creating the file.
        ConfirmNextBox(f)
        f.OK_Button.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.False(IO.File.Exists(path))
        Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
    End Sub
End Class
