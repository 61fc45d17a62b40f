Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the slipping-boundary form with small meshed models, feeding pick answers through
''' standard input, then compares the records read back from the file.
''' </summary>
Public Class Form1Tests
    ' A small meshed model: curves 3 4, surfaces 5 6, elements 10 11, and boundary cell 7 (003's table).
    Private Shared Function Model(ParamArray records As String()) As String
        ' Every model holds curves 3 and 4, surfaces 5 and 6, elements 10 and 11, and a boundary
        ' cell table with the single cell 7. The given records follow.
        Return "<model><curve ID=""3"" /><curve ID=""4"" /><surface ID=""5"" /><surface ID=""6"" />" &
            "<elem ID=""10"" /><elem ID=""11"" />" &
            ModelFixture.UserData("boundary_cell_table", 1) & ModelFixture.UserData("boundary_cell_table_1", 7) &
            String.Join("", records) & "</model>"
    End Function

    Private Shared Sub Answer(line As String)
        ' The trailing line feed ends the answer. Once it is read, later picks find the end of
        ' input and count as cancelled.
        Console.SetIn(New IO.StringReader(line & vbLf))
    End Sub

    Private Shared Function Rows(grid As DataGridView) As String()
        ' The cells of each row are joined with commas, so one-column rows give "5" and two-column
        ' rows give "10,1".
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow) _
            .Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value.ToString()))).ToArray()
    End Function

    <Fact>
    Public Sub LoadShowsLastEntry()
        Using m As New ModelFixture(Model(
                ModelFixture.UserData("slipping_boundary_data", 1, 1, 1, 2, 7),
                ModelFixture.UserData("slipping_boundary_3d_1", 2, 5, 6, 0, 0, 0)))
            Dim f As New Global.slipping_boundary.Form1()
            f.Show()
            ' The boundary cell box lists the table's cell 7 as an integer.
            Assert.Equal(New Object() {7}, f.bcell_number.Items.Cast(Of Object)().ToArray())
            Assert.Equal("1", f.sb_number.Text)
            Assert.Equal("7", f.bcell_number.Text)
            ' The header (1,1,1,2,7) names one entry, id 1, of type 2 with cell 7. Its record
            ' (2,5,6,0,0,0) begins with the two surfaces 5 and 6.
            Assert.Equal(New String() {"5", "6"}, Rows(f.DataGridView_3d_1))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AddPickThenOkWritesRecords()
        Using m As New ModelFixture(Model())
            Dim f As New Global.slipping_boundary.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            f.bcell_number.Text = "7"
            ' Surfaces 5 and 6 answer the first pick.
            Answer("5 6")
            f.Pick_Button.PerformClick()
            Assert.Equal(New String() {"5", "6"}, Rows(f.DataGridView_3d_1))
            f.Add_Button.PerformClick()
            ' Index 1 switches the new entry to Element, whose pick answers come as element and
            ' face pairs.
            f.ComboBox_3D.SelectedIndex = 1
            ' The answer "10 1 11 2" becomes two rows: element 10 with face 1, and element 11 with
            ' face 2.
            Answer("10 1 11 2")
            f.Pick_Button.PerformClick()
            Assert.Equal(New String() {"10,1", "11,2"}, Rows(f.DataGridView_3d_2))
            f.OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            ' The header holds count 2 and 2, then id, type 2 and cell 7 for each entry. The
            ' second entry also ends up with cell 7.
            Assert.Equal(New String() {"2", "2", "1", "2", "7", "2", "2", "7"}, m.Record("slipping_boundary_data"))
            ' The surface record holds a count of 2, surfaces 5 and 6, then a zero element count,
            ' a zero face count and a final 0.
            Assert.Equal(New String() {"2", "5", "6", "0", "0", "0"}, m.Record("slipping_boundary_3d_1"))
            ' The element record holds no surfaces, elements 10 and 11, faces 1 and 2, and a final
            ' 1, matching the Element index chosen above.
            Assert.Equal(New String() {"0", "2", "10", "11", "2", "1", "2", "1"}, m.Record("slipping_boundary_3d_2"))
        End Using
    End Sub

    ' Reopening and OK rewrites the records unchanged; selecting entry 1 shows it again.
    <Fact>
    Public Sub ReopenThenOkKeepsRecords()
        ' The same header both builds the model and checks that OK writes it back unchanged.
        Dim header = New Object() {2, 2, 1, 2, 7, 2, 2, 7}
        Using m As New ModelFixture(Model(
                ModelFixture.UserData("slipping_boundary_data", header),
                ModelFixture.UserData("slipping_boundary_3d_1", 2, 5, 6, 0, 0, 0),
                ModelFixture.UserData("slipping_boundary_3d_2", 0, 2, 10, 11, 2, 1, 2, 1)))
            Dim f As New Global.slipping_boundary.Form1()
            f.Show()
            ' The last entry is the element one, so it is shown on open.
            Assert.Equal("Element", f.ComboBox_3D.Text)
            ' Selecting entry 1 brings back its surface rows and its cell.
            f.sb_number.SelectedIndex = 0
            Assert.Equal(New String() {"5", "6"}, Rows(f.DataGridView_3d_1))
            Assert.Equal("7", f.bcell_number.Text)
            f.OK_Button.PerformClick()
            ' The header values are turned into strings to compare with Record.
            Assert.Equal(header.Select(Function(v) v.ToString()).ToArray(), m.Record("slipping_boundary_data"))
            Assert.Equal(New String() {"2", "5", "6", "0", "0", "0"}, m.Record("slipping_boundary_3d_1"))
            Assert.Equal(New String() {"0", "2", "10", "11", "2", "1", "2", "1"}, m.Record("slipping_boundary_3d_2"))
        End Using
    End Sub

    ' A stored 2D entry switches the dialog to its 2D group and is written back as 2D.
    <Fact>
    Public Sub StoredTwoDEntryRoundTrips()
        ' Type 1 in the header marks a 2D entry, stored under a 2d record name holding curves 3
        ' and 4.
        Using m As New ModelFixture(Model(
                ModelFixture.UserData("slipping_boundary_data", 1, 1, 1, 1, 7),
                ModelFixture.UserData("slipping_boundary_2d_1", 2, 3, 4, 0, 0, 0)))
            Dim f As New Global.slipping_boundary.Form1()
            f.Show()
            ' model_type index 0 is the 2D choice, so only the 2D group box is visible.
            Assert.Equal(0, f.model_type.SelectedIndex)
            Assert.True(f.GroupBox_2D.Visible)
            Assert.False(f.GroupBox_3D.Visible)
            Assert.Equal(New String() {"3", "4"}, Rows(f.DataGridView_2d_1))
            f.OK_Button.PerformClick()
            ' OK rewrites the 2D header and record exactly as they were stored.
            Assert.Equal(New String() {"1", "1", "1", "1", "7"}, m.Record("slipping_boundary_data"))
            Assert.Equal(New String() {"2", "3", "4", "0", "0", "0"}, m.Record("slipping_boundary_2d_1"))
        End Using
    End Sub

    ' Answers the next modal box with OK (a forms Timer closes it).
    Private Shared Sub ConfirmNextBox(owner As Form)
        ' The timer ticks every 200 ms on the UI thread and keeps running while a modal box holds
        ' the test inside PerformClick.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' ToList takes a snapshot of the open forms, since each Close
                               ' removes one from Application.OpenForms.
                               For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot owner).ToList()
                                   ' Until another form appears, each tick does nothing and the
                                   ' timer keeps waiting.
                                   t.Stop()
                                   box.DialogResult = DialogResult.OK
                                   box.Close()
                               Next
                           End Sub
        ' This must run before the click that opens the box, because that click blocks until the
        ' box closes.
        t.Start()
    End Sub

    ' Deleting a middle entry (confirmed) leaves the others; OK writes them in their new positions.
    <Fact>
    Public Sub DeleteMiddleEntryKeepsTheOthers()
        ' There are three 3D entries: two with one surface each, and one element entry with
        ' element 10 and face 3.
        Using m As New ModelFixture(Model(
                ModelFixture.UserData("slipping_boundary_data", 3, 3, 1, 2, 7, 2, 2, 7, 3, 2, 7),
                ModelFixture.UserData("slipping_boundary_3d_1", 1, 5, 0, 0, 0),
                ModelFixture.UserData("slipping_boundary_3d_2", 1, 6, 0, 0, 0),
                ModelFixture.UserData("slipping_boundary_3d_3", 0, 1, 10, 1, 3, 1)))
            Dim f As New Global.slipping_boundary.Form1()
            f.Show()
            ' Index 1 selects entry 2, the middle one.
            f.sb_number.SelectedIndex = 1
            ConfirmNextBox(f)
            f.Delete_Button.PerformClick()
            Assert.Equal(New Object() {1, 3}, f.sb_number.Items.Cast(Of Object)().ToArray())
            ' After the delete, entry 3 is the one shown.
            Assert.Equal("3", f.sb_number.Text)
            f.OK_Button.PerformClick()
            ' The count falls to 2 while the second value stays 3. The rows for ids 1 and 3 keep
            ' type 2 and cell 7.
            Assert.Equal(New String() {"2", "3", "1", "2", "7", "3", "2", "7"}, m.Record("slipping_boundary_data"))
            ' The element entry 3 is now stored at position 2 with its values unchanged.
            Assert.Equal(New String() {"0", "1", "10", "1", "3", "1"}, m.Record("slipping_boundary_3d_2"))
        End Using
    End Sub

    ' Deleting an entry just added (never saved) keeps the stored ones and gives its number back.
    <Fact>
    Public Sub DeleteAddedEntryKeepsTheStoredOnes()
        Dim header = New Object() {2, 2, 1, 2, 7, 2, 2, 7}
        Using m As New ModelFixture(Model(
                ModelFixture.UserData("slipping_boundary_data", header),
                ModelFixture.UserData("slipping_boundary_3d_1", 2, 5, 6, 0, 0, 0),
                ModelFixture.UserData("slipping_boundary_3d_2", 1, 5, 0, 0, 0)))
            Dim f As New Global.slipping_boundary.Form1()
            f.Show()
            ' Add creates entry 3, which exists only in the form.
            f.Add_Button.PerformClick()
            ConfirmNextBox(f)
            f.Delete_Button.PerformClick()
            ' Number 3 is gone from the list, leaving the stored entries 1 and 2.
            Assert.Equal(New Object() {1, 2}, f.sb_number.Items.Cast(Of Object)().ToArray())
            f.OK_Button.PerformClick()
            ' The header is written back unchanged as count 2 and 2, so the unsaved entry leaves
            ' no trace.
            Assert.Equal(header.Select(Function(v) v.ToString()).ToArray(), m.Record("slipping_boundary_data"))
            ' Stored entry 2 is untouched by the delete.
            Assert.Equal(New String() {"1", "5", "0", "0", "0"}, m.Record("slipping_boundary_3d_2"))
        End Using
    End Sub

    ' A cancelled pick (no answer at the prompt) keeps the surfaces picked before.
    <Fact>
    Public Sub CancelledPickKeepsTheGrid()
        Using m As New ModelFixture(Model())
            Dim f As New Global.slipping_boundary.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            Answer("5 6")
            f.Pick_Button.PerformClick()
            ' The first pick consumed "5 6". This one finds the end of input and must leave the
            ' grid as it was.
            f.Pick_Button.PerformClick()
            Assert.Equal(New String() {"5", "6"}, Rows(f.DataGridView_3d_1))
            ' The form is closed without OK, and nothing is asserted about the file.
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesWithoutWriting()
        Using m As New ModelFixture(Model())
            ' The snapshot is taken before the form opens, so Add followed by Cancal_Button must
            ' change nothing.
            Dim before = IO.File.ReadAllText(m.Path)
            Dim f As New Global.slipping_boundary.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            f.Cancal_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapNothingIsWritten()
        ' The Guid makes a fresh temporary name that does not exist, so the form opens with no
        ' model file.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "femap_" & Guid.NewGuid().ToString("N") & ".xml")
        Environment.SetEnvironmentVariable("FEMAP_MODEL", path)
        Dim f As New Global.slipping_boundary.Form1()
        f.Show()
        ' With no file, no entries are listed.
        Assert.Equal(0, f.sb_number.Items.Count)
        ' This is armed before OK so that any box OK raises is answered and the click returns.
        ConfirmNextBox(f)
        f.OK_Button.PerformClick()
        Assert.True(f.IsDisposed)
        ' The path is still absent after OK, so nothing was created.
        Assert.False(IO.File.Exists(path))
        ' The variable is cleared so that later tests do not inherit this path.
        Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
    End Sub
End Class
