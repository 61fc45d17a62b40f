Imports System.Data
Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the leader-follower form against models that always hold slipping boundaries 1 and 3,
''' then reads the written records back through ModelFixture.
''' </summary>
Public Class Form1Tests
    ' Slipping boundaries 1 and 3 (010's header: count, index, then id, type, cell per entry).
    Private Shared ReadOnly Boundaries As String = ModelFixture.UserData("slipping_boundary_data", 2, 3, 1, 2, 7, 3, 2, 7)

    Private Shared Function Model(ParamArray records As String()) As String
        ' Boundaries comes first, so every model offers boundary ids 1 and 3 to the boundary box,
        ' whatever records follow.
        Return "<model>" & Boundaries & String.Join("", records) & "</model>"
    End Function

    ' One stored node relation: id 1, Cone 30 degrees, factor 1.5, slipping boundary 3, pairs (1,5) (2,6).
    Private Shared ReadOnly NodeRelation As String() = {
        ModelFixture.UserData("leader_follower_data", 1, 1),
        ModelFixture.UserData("leader_follower_data_1", 1, 0, 2, 30.0, 1.5, 3),
        ModelFixture.UserData("leader_follower_node_1", 2, 1, 2, 2, 5, 6)}

    ' A grid is filled by binding a new table that already holds the rows.
    Private Shared Sub Fill(grid As DataGridView, leader As String, follower As String, ParamArray pairs As Integer()())
        Dim t As New DataTable
        ' The column names come from the caller, for example "Leader Node ID" and "Follower Node
        ' ID", and are used as given.
        t.Columns.Add(leader)
        t.Columns.Add(follower)
        For Each p In pairs
            ' Each pair becomes one row, with p(0) as the leader and p(1) as the follower.
            t.Rows.Add(p(0), p(1))
        Next
        grid.DataSource = t
    End Sub

    Private Shared Function Rows(grid As DataGridView) As String()
        ' Each non-new row becomes "leader,follower", which is the form the assertions compare.
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow) _
            .Select(Function(r) r.Cells(0).Value.ToString() & "," & r.Cells(1).Value.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub LoadShowsStoredRelationAndBoundaryIds()
        Using m As New ModelFixture(Model(NodeRelation))
            Dim f As New Global.leader_follower.Form1()
            f.Show()
            ' The boundary box lists 0 followed by the two stored boundary ids, 1 and 3.
            Assert.Equal(New String() {"0", "1", "3"}, f.ComboBox2.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
            Assert.Equal("1", f.lf_number.Text)
            ' In leader_follower_data_1, the second value 0 shows as Nodes and the third value 2
            ' as Cone.
            Assert.Equal("Nodes", f.ComboBox_3D.Text)
            Assert.Equal("Cone", f.ComboBox1.Text)
            ' The node record (2,1,2,2,5,6) reads as a leader count of 2, leaders 1 and 2, a
            ' follower count of 2, and followers 5 and 6, shown as rows 1,5 and 2,6.
            Assert.Equal(New String() {"1,5", "2,6"}, Rows(f.DataGridView_Node))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AddThenOkWritesRelationRecords()
        Using m As New ModelFixture(Model())
            Dim f As New Global.leader_follower.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            ' The first added relation gets number 1.
            Assert.Equal("1", f.lf_number.Text)
            Fill(f.DataGridView_Node, "Leader Node ID", "Follower Node ID", {1, 5}, {2, 6})
            ' Index 2 is the Cone choice, stored as the record's third value.
            f.ComboBox1.SelectedIndex = 2
            f.TextBox1.Text = "30"
            f.ComboBox2.Text = "3"
            f.OK_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(New String() {"1", "1"}, m.Record("leader_follower_data"))
            ' The values are id 1, 0 for nodes, choice 2, angle 30, a factor of 1 left at its
            ' default, and boundary 3.
            Assert.Equal(New String() {"1", "0", "2", "30", "1", "3"}, m.Record("leader_follower_data_1"))
            ' The node record follows the same layout: leader count 2, leaders 1 and 2, follower
            ' count 2, followers 5 and 6.
            Assert.Equal(New String() {"2", "1", "2", "2", "5", "6"}, m.Record("leader_follower_node_1"))
        End Using
    End Sub

    ' The slipping boundary is read back and shown, so reopening and OK keeps it.
    <Fact>
    Public Sub ReopenThenOkKeepsRecordsUnchanged()
        Using m As New ModelFixture(Model(NodeRelation))
            Dim f As New Global.leader_follower.Form1()
            f.Show()
            ' The stored boundary 3 must be shown on open, since OK writes whatever the box shows.
            Assert.Equal("3", f.ComboBox2.Text)
            f.OK_Button.PerformClick()
            Assert.Equal(New String() {"1", "1"}, m.Record("leader_follower_data"))
            ' The factor 1.5 is written back as read, unlike the default 1 that a new relation
            ' gets.
            Assert.Equal(New String() {"1", "0", "2", "30", "1.5", "3"}, m.Record("leader_follower_data_1"))
            Assert.Equal(New String() {"2", "1", "2", "2", "5", "6"}, m.Record("leader_follower_node_1"))
        End Using
    End Sub

    ' A stored node relation switched to Points is stored as a point relation with the point grid.
    <Fact>
    Public Sub RetypeToPointsWritesPointRecord()
        Using m As New ModelFixture(Model(NodeRelation))
            Dim f As New Global.leader_follower.Form1()
            f.Show()
            ' Index 1 of ComboBox_3D is Points, so the point grid is filled and written instead of
            ' the node pairs.
            f.ComboBox_3D.SelectedIndex = 1
            Fill(f.DataGridView_point, "Leader Point ID", "Follower Point ID", {8, 9})
            f.OK_Button.PerformClick()
            ' Only the second value changes, from 0 to 1. The id, choice, angle, factor and
            ' boundary stay as they were.
            Assert.Equal(New String() {"1", "1", "2", "30", "1.5", "3"}, m.Record("leader_follower_data_1"))
            ' The point record uses the node layout: leader count 1, leader 8, follower count 1,
            ' follower 9.
            Assert.Equal(New String() {"1", "8", "1", "9"}, m.Record("leader_follower_point_1"))
        End Using
    End Sub

    ' Rows sharing a follower keep one pair, the first leader with that follower.
    <Fact>
    Public Sub SharedFollowerKeepsOnePair()
        Using m As New ModelFixture(Model())
            Dim f As New Global.leader_follower.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            ' Both rows name follower 5, with leaders 1 and 2.
            Fill(f.DataGridView_Node, "Leader Node ID", "Follower Node ID", {1, 5}, {2, 5})
            f.Save_Button.PerformClick()
            f.OK_Button.PerformClick()
            ' One pair survives, with leader count 1, leader 1, follower count 1 and follower 5;
            ' leader 2 is dropped.
            Assert.Equal(New String() {"1", "1", "1", "5"}, m.Record("leader_follower_node_1"))
        End Using
    End Sub

    ' Leaving a relation keeps its edits: two relations, each with its own boundary and rows.
    <Fact>
    Public Sub SelectionChangeKeepsEachRelation()
        Using m As New ModelFixture(Model())
            Dim f As New Global.leader_follower.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            Fill(f.DataGridView_Node, "Leader Node ID", "Follower Node ID", {1, 5})
            f.ComboBox2.Text = "1"
            f.Add_Button.PerformClick()
            Fill(f.DataGridView_Node, "Leader Node ID", "Follower Node ID", {2, 6})
            f.ComboBox2.Text = "3"
            ' Selecting relation 1 stores relation 2's boundary and rows first, then reloads
            ' relation 1's.
            f.lf_number.SelectedIndex = 0
            Assert.Equal("1", f.ComboBox2.Text)
            Assert.Equal(New String() {"1,5"}, Rows(f.DataGridView_Node))
            f.OK_Button.PerformClick()
            Assert.Equal(New String() {"2", "2"}, m.Record("leader_follower_data"))
            ' Relation 1 keeps boundary 1. Nothing else was set, so the choice and angle are 0 and
            ' the factor is 1.
            Assert.Equal(New String() {"1", "0", "0", "0", "1", "1"}, m.Record("leader_follower_data_1"))
            ' Relation 2 has the same defaults but boundary 3.
            Assert.Equal(New String() {"2", "0", "0", "0", "1", "3"}, m.Record("leader_follower_data_2"))
            ' Relation 2's node record holds only its own pair, leader 2 and follower 6.
            Assert.Equal(New String() {"1", "2", "1", "6"}, m.Record("leader_follower_node_2"))
        End Using
    End Sub

    ' Answers the next modal box with OK (a forms Timer closes it).
    Private Shared Sub ConfirmNextBox(owner As Form)
        ' A forms Timer ticks on the UI thread, so it still fires while a modal box runs its own
        ' message loop and the test is blocked inside the click.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Every open form other than the owner is treated as the box.
                               ' ToList copies the list first, because Close changes
                               ' Application.OpenForms during the loop.
                               For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot owner).ToList()
                                   ' The timer stops only once a box is found, so ticks before the
                                   ' box opens do nothing and it keeps waiting.
                                   t.Stop()
                                   ' Setting DialogResult to OK makes the box report confirmation
                                   ' to the code that showed it.
                                   box.DialogResult = DialogResult.OK
                                   box.Close()
                               Next
                           End Sub
        ' The timer must start before the click, because PerformClick returns only after the box
        ' has closed.
        t.Start()
    End Sub

    ' Deleting a middle relation (confirmed) leaves the others; OK writes them in their new positions.
    <Fact>
    Public Sub DeleteMiddleRelationKeepsTheOthers()
        Using m As New ModelFixture(Model(
                ModelFixture.UserData("leader_follower_data", 3, 3),
                ModelFixture.UserData("leader_follower_data_1", 1, 0, 0, 0.0, 1.0, 0),
                ModelFixture.UserData("leader_follower_node_1", 1, 1, 1, 5),
                ModelFixture.UserData("leader_follower_data_2", 2, 0, 1, 0.0, 1.0, 1),
                ModelFixture.UserData("leader_follower_node_2", 1, 2, 1, 6),
                ModelFixture.UserData("leader_follower_data_3", 3, 0, 2, 45.0, 2.0, 3),
                ModelFixture.UserData("leader_follower_node_3", 1, 3, 1, 7)))
            Dim f As New Global.leader_follower.Form1()
            f.Show()
            ' Index 1 is relation 2, the middle of the three.
            f.lf_number.SelectedIndex = 1
            ConfirmNextBox(f)
            f.Delete_Button.PerformClick()
            ' The listed items here are integers, so the comparison uses the Object values 1 and
            ' 3.
            Assert.Equal(New Object() {1, 3}, f.lf_number.Items.Cast(Of Object)().ToArray())
            f.OK_Button.PerformClick()
            ' The header's count falls to 2, while its second value reads 3.
            Assert.Equal(New String() {"2", "3"}, m.Record("leader_follower_data"))
            ' Relation 3 moves to position 2 but keeps id 3, choice 2, angle 45, factor 2 and
            ' boundary 3. The values 45.0 and 2.0 are written without decimals.
            Assert.Equal(New String() {"3", "0", "2", "45", "2", "3"}, m.Record("leader_follower_data_2"))
            ' Its node record moves with it: leader 3 and follower 7.
            Assert.Equal(New String() {"1", "3", "1", "7"}, m.Record("leader_follower_node_2"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesWithoutWriting()
        Using m As New ModelFixture(Model())
            ' The snapshot is taken before the form opens, so Add followed by Cancal_Button must
            ' leave the file exactly as it was.
            Dim before = IO.File.ReadAllText(m.Path)
            Dim f As New Global.leader_follower.Form1()
            f.Show()
            f.Add_Button.PerformClick()
            f.Cancal_Button.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(before, IO.File.ReadAllText(m.Path))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutFemapNothingIsWritten()
        ' The Guid makes a fresh temporary name that does not exist, so the form finds no model
        ' file.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "femap_" & Guid.NewGuid().ToString("N") & ".xml")
        Environment.SetEnvironmentVariable("FEMAP_MODEL", path)
        Dim f As New Global.leader_follower.Form1()
        f.Show()
        Assert.Equal(0, f.lf_number.Items.Count)
        ' With no relations, the type box stays enabled and defaults to Points.
        Assert.True(f.ComboBox_3D.Enabled)
        Assert.Equal("Points", f.ComboBox_3D.Text)
        ' This is armed before OK so that any box OK raises is answered and the click can return.
        ConfirmNextBox(f)
        f.OK_Button.PerformClick()
        Assert.True(f.IsDisposed)
        ' The file still does not exist after OK, so nothing was created at that path.
        Assert.False(IO.File.Exists(path))
        ' The variable is cleared so that later tests do not see this path.
        Environment.SetEnvironmentVariable("FEMAP_MODEL", Nothing)
    End Sub
End Class
