''' <summary>
''' Edits the leader-follower relations kept in the running FEMAP model's user data and writes them
''' back when OK is pressed. Form1_Load reads a header record and one record per relation into the
''' Collection lf, whose subclasses hold paired leader and follower id arrays for nodes, points,
''' lines or surfaces. lf_number lists the relation ids. Choosing one saves the form contents into
''' the relation shown before, through leader_follower_save, and then fills the controls and grids
''' from the new one. Add, Delete and Save keep index, previousIndex and indexAdded in step with lf,
''' and the grid handlers keep the id cells numeric and non-empty.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Relations in display order, 1-based as VB Collections are: position n matches item n-1 of
    ''' lf_number. It can hold one entry fewer than lf_number while a newly added relation has not
    ''' yet been saved into it.
    ''' </summary>
    Dim lf As New Collection
    ''' <summary>
    ''' Last relation id handed out. Add increments it, and OK writes it into the header record so
    ''' that ids carry on after a reload. Zero means no relation exists.
    ''' </summary>
    Dim index As Integer = 0
    ''' <summary>
    ''' 1-based position in lf of the relation now shown, taken from lf_number and used by the Save
    ''' button.
    ''' </summary>
    Dim selectedIndex As Integer
    ''' <summary>
    ''' Position whose form contents are saved into lf on the next selection change. The value 0
    ''' suppresses that save, as right after Load or after a delete.
    ''' </summary>
    Dim previousIndex As Integer = 0
    ''' <summary>
    ''' True from Add until the selection change it triggers has shown the default values.
    ''' leader_follower_save also reads it to choose the id of a relation it creates.
    ''' </summary>
    Dim indexAdded As Boolean = False

    ''' <summary>
    ''' Tables that Pick_Button_Click fills and Delete_Button_Click clears and rebinds.
    ''' lf_number_SelectedIndexChanged binds its own local tables of the same names, so these fields
    ''' are bound to the grids only after a Pick or a Delete.
    ''' </summary>
    Dim data_table_point As New DataTable
    Dim data_table_line As New DataTable
    Dim data_table_surface As New DataTable
    Dim data_table_node As New DataTable

    ''' <summary>
    ''' Attaches to the running FEMAP, lists the stored slipping boundary ids in ComboBox2 and
    ''' rebuilds lf from the stored records. Selecting the last loaded id at the end fires
    ''' lf_number_SelectedIndexChanged, which fills the form. previousIndex is still 0 at that
    ''' point, so nothing is saved over a loaded relation.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim app As femap.model
        ' Sets en-US as the default culture and UI culture for threads. CDbl in the text-box
        ' checks follows the culture, whereas Val, used when saving, always reads a period as the
        ' decimal point.
        Dim ci As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("en-US")
        System.Globalization.CultureInfo.DefaultThreadCurrentCulture = ci
        System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = ci
        'Attach to active FEMAP session
        On Error Resume Next
        ' GetObject with an empty path returns the running FEMAP instance. With none running, Err
        ' is set and the handler returns before any control is filled. On Error Resume Next stays
        ' in force for the rest of the handler, so a later failing read also continues, leaving
        ' its variable unchanged.
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then Return

        'Get slipping boundary
        Dim fe_ud As femap.UserData
        fe_ud = app.feUserData
        ' Used here to list the boundary ids; each relation below then reads its own boundary id
        ' into it.
        Dim slipping_boundary_id As Integer = 0
        ' Boundary record read here: a count first, then one entry per boundary with its id read
        ' first. The reads for i = 1, 2 and 3 follow jumps to 8, 20 and 32, so the entries are
        ' taken 12 apart.
        Dim rc As Integer = fe_ud.GetTitle("slipping_boundary_data")
        Dim slipping_boundary_size As Integer
        fe_ud.ReadLong(slipping_boundary_size)
        fe_ud.Jump(8)
        ' With a count of 0 or less the loop does not run and no boundary id is added to
        ' ComboBox2.
        For i = 1 To slipping_boundary_size
            fe_ud.ReadLong(slipping_boundary_id)
            fe_ud.Jump(8 + 12 * i)
            ComboBox2.Items.Add(slipping_boundary_id)
        Next


        'Get data size for initialisation
        Dim fe_ud1 As femap.UserData = app.feUserData
        ' Each define type has its own UserData object for its arrays, so fe_ud1 only ever holds
        ' header and relation fields.
        Dim fe_ud2 As femap.UserData = app.feUserData
        Dim fe_ud3 As femap.UserData = app.feUserData
        Dim fe_ud4 As femap.UserData = app.feUserData
        Dim fe_ud5 As femap.UserData = app.feUserData
        ' Header record: the relation count, then the id counter restored into index. Truncate(0)
        ' is called after each record has been consumed, here and below, before the same object
        ' loads another title.
        rc = fe_ud1.GetTitle("leader_follower_data")
        Dim leader_follower_size As Integer
        fe_ud1.ReadLong(leader_follower_size)
        fe_ud1.ReadLong(index)
        fe_ud1.Truncate(0)
        ' Stored relations are loaded only when the header lookup returned FE_OK and the count is
        ' positive. Otherwise the form starts with everything disabled until Add is pressed.
        If (rc = femap.zReturnCode.FE_OK And leader_follower_size > 0) Then

            Dim lf_id As Integer
            Dim lf_follower_type As Integer
            Dim lf_define_type As Integer
            Dim lf_angle As Double
            Dim lf_displacement_factor As Double

            ' Records are keyed by position 1 to count, not by relation id, which matches how
            ' OK_Button_Click numbers them. Each relation's id is read from inside its record.
            For i = 1 To leader_follower_size

                ' GetTitle loads the record for this position into fe_ud1 so that the reads below
                ' take its fields in turn.
                rc = fe_ud1.GetTitle("leader_follower_data_" & i)

                ' These six fields are read in the same order OK_Button_Click writes them into
                ' each "leader_follower_data_" record.
                fe_ud1.ReadLong(lf_id)
                fe_ud1.ReadLong(lf_define_type)
                fe_ud1.ReadLong(lf_follower_type)
                fe_ud1.ReadDouble(lf_angle)
                fe_ud1.ReadDouble(lf_displacement_factor)
                fe_ud1.ReadLong(slipping_boundary_id)

                ' The define type picks both the title of the array record and the subclass: 0
                ' nodes, 1 points, 2 lines, 3 surfaces.
                Select Case lf_define_type
                    Case 0 'node define type
                        rc = fe_ud4.GetTitle("leader_follower_node_" & i)
                        Dim temp_node_1 As Object = Nothing
                        Dim temp_node_2 As Object = Nothing

                        Dim temp_size_1 As Integer
                        Dim temp_size_2 As Integer

                        ' Each array is stored as its length followed by the ids. The leader array
                        ' comes before the follower array, the order OK_Button_Click writes them
                        ' in, and ReadLongArray returns them inside an Object.
                        fe_ud4.ReadLong(temp_size_1)
                        fe_ud4.ReadLongArray(temp_size_1, temp_node_1)
                        fe_ud4.ReadLong(temp_size_2)
                        fe_ud4.ReadLongArray(temp_size_2, temp_node_2)
                        ' The Objects are cast to Integer(). All four subclasses take the same
                        ' argument order: id, define type, follower type, angle, displacement
                        ' factor, boundary id, leader ids, follower ids.
                        Dim loaded_relation As leader_follower = New leader_follower_node(lf_id, lf_define_type, lf_follower_type, lf_angle, lf_displacement_factor, slipping_boundary_id, CType(temp_node_1, Integer()), CType(temp_node_2, Integer()))
                        lf.Add(loaded_relation)
                        ' Emptying fe_ud4 here lets the next node record load into the same
                        ' object.
                        fe_ud4.Truncate(0)
                    Case 1 'point define type
                        ' Points use the same length-then-ids layout, under the point title for
                        ' this position.
                        rc = fe_ud2.GetTitle("leader_follower_point_" & i)
                        Dim temp_point_1 As Object = Nothing
                        Dim temp_point_2 As Object = Nothing

                        Dim temp_size_1 As Integer
                        Dim temp_size_2 As Integer

                        fe_ud2.ReadLong(temp_size_1)
                        fe_ud2.ReadLongArray(temp_size_1, temp_point_1)
                        fe_ud2.ReadLong(temp_size_2)
                        fe_ud2.ReadLongArray(temp_size_2, temp_point_2)
                        Dim loaded_relation As leader_follower = New leader_follower_point(lf_id, lf_define_type, lf_follower_type, lf_angle, lf_displacement_factor, slipping_boundary_id, CType(temp_point_1, Integer()), CType(temp_point_2, Integer()))
                        lf.Add(loaded_relation)
                        fe_ud2.Truncate(0)
                    Case 2 'line define type
                        rc = fe_ud3.GetTitle("leader_follower_line_" & i)
                        Dim temp_line_1 As Object = Nothing
                        Dim temp_line_2 As Object = Nothing

                        Dim temp_size_1 As Integer
                        Dim temp_size_2 As Integer

                        fe_ud3.ReadLong(temp_size_1)
                        fe_ud3.ReadLongArray(temp_size_1, temp_line_1)
                        fe_ud3.ReadLong(temp_size_2)
                        fe_ud3.ReadLongArray(temp_size_2, temp_line_2)
                        Dim loaded_relation As leader_follower = New leader_follower_line(lf_id, lf_define_type, lf_follower_type, lf_angle, lf_displacement_factor, slipping_boundary_id, CType(temp_line_1, Integer()), CType(temp_line_2, Integer()))
                        lf.Add(loaded_relation)
                        fe_ud3.Truncate(0)
                    Case 3 'surface define type
                        rc = fe_ud5.GetTitle("leader_follower_surface_" & i)
                        Dim temp_surface_1 As Object = Nothing
                        Dim temp_surface_2 As Object = Nothing
                        Dim temp_size_1 As Integer
                        Dim temp_size_2 As Integer

                        fe_ud5.ReadLong(temp_size_1)
                        fe_ud5.ReadLongArray(temp_size_1, temp_surface_1)
                        fe_ud5.ReadLong(temp_size_2)
                        fe_ud5.ReadLongArray(temp_size_2, temp_surface_2)
                        Dim loaded_relation As leader_follower = New leader_follower_surface(lf_id, lf_define_type, lf_follower_type, lf_angle, lf_displacement_factor, slipping_boundary_id, CType(temp_surface_1, Integer()), CType(temp_surface_2, Integer()))
                        lf.Add(loaded_relation)
                        fe_ud5.Truncate(0)
                End Select
                ' lf_number receives the stored id, so its nth item and lf(n) describe the same
                ' relation.
                lf_number.Items.Add(lf_id)
                ' Only the last record is selected. This triggers one selection change, which
                ' shows that relation.
                If (i = leader_follower_size) Then
                    lf_number.SelectedItem = lf_id
                End If
                fe_ud1.Truncate(0)
            Next
        Else
            'there is no history data
            'show empty form data
            lf_number.Enabled = False
            GroupBox.Enabled = False
            GroupBox_3D.Enabled = False
            ComboBox1.Enabled = False
            ComboBox2.Enabled = False
            ComboBox_3D.Enabled = False
            TextBox1.Enabled = False
            TextBox2.Enabled = False
            Delete_Button.Enabled = False
            Save_Button.Enabled = False
            Pick_Button.Enabled = False
            index = 0
        End If

    End Sub

    ''' <summary>
    ''' Stores the form's current edits, rewrites the header and one record per relation in the
    ''' FEMAP model, then closes the form. If FEMAP cannot be reached, it reports this and closes
    ''' without writing.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        'Attach to active FEMAP session
        Dim app As femap.model
        On Error Resume Next
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            MsgBox("The FEMAP model could not be reached; the leader-follower relations were not saved.", MsgBoxStyle.Critical, "Error")
            Close()
            Exit Sub
        End If

        ' index is 0 only when no relation exists, so nothing is shown to save. Otherwise the
        ' selected relation takes the form's values, and it is created in lf if it was added but
        ' never saved.
        If index <> 0 Then
            leader_follower_save(lf_number.SelectedIndex + 1)
        End If

        'Write data into femap
        'Write data_1
        Dim fe_ud1 As femap.UserData
        fe_ud1 = app.feUserData
        ' Header: the relation count, then the id counter that Form1_Load reads back into index.
        ' For three relations with ids 1, 2 and 5 and index 5, it writes 3 and 5.
        fe_ud1.WriteLong(lf.Count)
        fe_ud1.WriteLong(index)
        ' PutTitle stores the values buffered since the last Truncate under this title.
        Dim rc As Integer = fe_ud1.PutTitle("leader_follower_data")
        fe_ud1.Truncate(0)

        Dim slipping_boundary As Integer
        ' Records are numbered by position i. After a deletion the remaining relations are
        ' renumbered 1 to Count, and Form1_Load, which reads titles 1 up to the stored count,
        ' finds all of them.
        For i = 1 To lf.Count
            Dim lf_id As Integer = CType(lf(i), leader_follower).getID
            Dim lf_define_type As Integer = CType(lf(i), leader_follower).getDefineType
            Dim lf_follower_type As Integer = CType(lf(i), leader_follower).getFollowerType
            Dim lf_angle As Double = CType(lf(i), leader_follower).getAngle
            Dim lf_displacement_factor As Double = CType(lf(i), leader_follower).getDisplacementFactor
            slipping_boundary = CType(lf(i), leader_follower).getSlippingBoundary

            ' fe_ud1 buffers these six fields while the arrays go to a separate object. The buffer
            ' is stored under its own title only after the arrays, then emptied for the next
            ' relation.
            fe_ud1.WriteLong(lf_id)
            fe_ud1.WriteLong(lf_define_type)
            fe_ud1.WriteLong(lf_follower_type)
            fe_ud1.WriteDouble(lf_angle)
            fe_ud1.WriteDouble(lf_displacement_factor)
            fe_ud1.WriteLong(slipping_boundary)


            'write data_2
            Select Case lf_define_type
                Case 0
                    Dim fe_ud4 As femap.UserData = app.feUserData
                    Dim lf_node_leader As Integer() = CType(lf(i), leader_follower_node).getLeadernodeID
                    Dim lf_node_follower As Integer() = CType(lf(i), leader_follower_node).getFollowernodeID

                    ' A length precedes each array, as Form1_Load expects. Both arrays are built
                    ' from the same grid rows, so their lengths are equal.
                    fe_ud4.WriteLong(lf_node_leader.Length)
                    fe_ud4.WriteLongArray(lf_node_leader.Length, lf_node_leader)
                    fe_ud4.WriteLong(lf_node_follower.Length)
                    fe_ud4.WriteLongArray(lf_node_follower.Length, lf_node_follower)

                    rc = fe_ud4.PutTitle("leader_follower_node_" & i)
                    fe_ud4.Truncate(0)
                Case 1
                    Dim fe_ud2 As femap.UserData = app.feUserData
                    Dim lf_point_leader As Integer() = CType(lf(i), leader_follower_point).getLeaderPointID
                    Dim lf_point_follower As Integer() = CType(lf(i), leader_follower_point).getFollowerPointID

                    fe_ud2.WriteLong(lf_point_leader.Length)
                    fe_ud2.WriteLongArray(lf_point_leader.Length, lf_point_leader)
                    fe_ud2.WriteLong(lf_point_follower.Length)
                    fe_ud2.WriteLongArray(lf_point_follower.Length, lf_point_follower)

                    rc = fe_ud2.PutTitle("leader_follower_point_" & i)
                    fe_ud2.Truncate(0)

                Case 2
                    Dim fe_ud3 As femap.UserData = app.feUserData
                    Dim lf_line_leader As Integer() = CType(lf(i), leader_follower_line).getLeaderlineID
                    Dim lf_line_follower As Integer() = CType(lf(i), leader_follower_line).getFollowerlineID

                    fe_ud3.WriteLong(lf_line_leader.Length)
                    fe_ud3.WriteLongArray(lf_line_leader.Length, lf_line_leader)
                    fe_ud3.WriteLong(lf_line_follower.Length)
                    fe_ud3.WriteLongArray(lf_line_follower.Length, lf_line_follower)

                    rc = fe_ud3.PutTitle("leader_follower_line_" & i)
                    fe_ud3.Truncate(0)
                Case 3
                    Dim fe_ud5 As femap.UserData = app.feUserData
                    Dim lf_surface_leader As Integer() = CType(lf(i), leader_follower_surface).getLeadersurfaceID
                    Dim lf_surface_follower As Integer() = CType(lf(i), leader_follower_surface).getFollowersurfaceID

                    fe_ud5.WriteLong(lf_surface_leader.Length)
                    fe_ud5.WriteLongArray(lf_surface_leader.Length, lf_surface_leader)
                    fe_ud5.WriteLong(lf_surface_follower.Length)
                    fe_ud5.WriteLongArray(lf_surface_follower.Length, lf_surface_follower)

                    rc = fe_ud5.PutTitle("leader_follower_surface_" & i)
                    fe_ud5.Truncate(0)
            End Select
            rc = fe_ud1.PutTitle("leader_follower_data_" & i)
            fe_ud1.Truncate(0)
        Next

        Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything to the model, so every change made in this form since it
    ''' opened is dropped.
    ''' </summary>
    Private Sub Cancal_Button_Click(sender As Object, e As EventArgs) Handles Cancal_Button.Click
        Close()
    End Sub

    ''' <summary>
    ''' Creates a list entry with the next id and shows default values for it. The relation itself
    ''' is added to lf later, by leader_follower_save. A disabled GroupBox_3D marks the empty state
    ''' that Form1_Load sets when no data exists.
    ''' </summary>
    Private Sub Add_Button_Click(sender As Object, e As EventArgs) Handles Add_Button.Click
        If GroupBox_3D.Enabled = False Then
            lf_number.Enabled = True
            GroupBox.Enabled = True
            GroupBox_3D.Enabled = True
            ComboBox1.Enabled = True
            ComboBox2.Enabled = True
            ComboBox_3D.Enabled = True
            ' The angle box stays off because the default follower type, Parallel, does not use
            ' it. ComboBox1_SelectedIndexChanged enables it only for Cone.
            TextBox1.Enabled = False
            TextBox2.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
            Pick_Button.Enabled = True
        End If
        ' Selecting the new id fires lf_number_SelectedIndexChanged, which first saves the
        ' relation shown before and then, seeing indexAdded, fills in the defaults. Example: with
        ' ids 1 and 2 stored and index 2, Add lists and selects 3.
        index += 1
        indexAdded = True
        lf_number.Items.Add(index)
        lf_number.SelectedItem = index
        Save_Button.Enabled = True
    End Sub


    ''' <summary>
    ''' Writes the form values into the relation at the shown position, creating it if it has no
    ''' entry in lf yet.
    ''' </summary>
    Private Sub Save_Button_Click(sender As Object, e As EventArgs) Handles Save_Button.Click
        leader_follower_save(selectedIndex)
    End Sub

    ''' <summary>
    ''' Saves the form into the relation that was shown, then shows the newly chosen one. The save
    ''' has to come first because the controls still hold the old relation's values. In the other
    ''' order, the new relation's values would be stored over the old one.
    ''' </summary>
    Private Sub lf_number_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lf_number.SelectedIndexChanged
        ' SelectedIndex is -1 after the list is cleared or its selected item is removed, and then
        ' there is nothing to show.
        If lf_number.SelectedIndex < 0 Then Return

        selectedIndex = lf_number.SelectedIndex + 1

        If (previousIndex > 0) Then
            leader_follower_save(previousIndex)
        End If

        ' Remembered so that the next selection change saves the edits made to this relation.
        previousIndex = selectedIndex

        'Set data table for datagrid view
        Dim data_table_point As New DataTable
        ' Fresh tables are built and bound on every selection, so rows typed for one relation
        ' never appear under another.
        Dim data_table_line As New DataTable
        Dim data_table_surface As New DataTable
        Dim data_table_node As New DataTable

        data_table_point.Columns.Add("Leader Point ID")
        data_table_point.Columns.Add("Follower Point ID")
        data_table_line.Columns.Add("Leader Line ID")
        data_table_line.Columns.Add("Follower Line ID")
        data_table_surface.Columns.Add("Leader Surface ID")
        data_table_surface.Columns.Add("Follower Surface ID")
        data_table_node.Columns.Add("Leader Node ID")
        data_table_node.Columns.Add("Follower Node ID")

        ' Nodes is the default define type. The branch for a stored relation overrides it.
        ComboBox_3D.Text = "Nodes"
        ' A just-added entry gets angle 0, displacement factor 1.0, Parallel and boundary 0, with
        ' empty grids. indexAdded is cleared so that later selections of this id load from lf.
        If (indexAdded = True) Then 'just added
            TextBox1.Text = 0
            TextBox2.Text = 1.0
            ComboBox1.Text = "Parallel"
            ComboBox2.Text = 0
            data_table_point.Clear()
            data_table_line.Clear()
            data_table_surface.Clear()
            data_table_node.Clear()
            indexAdded = False
        ElseIf (selectedIndex <= lf.Count) Then
            'update the value for the old data on form
            Dim lf_type As Integer = CType(lf(selectedIndex), leader_follower).getDefineType()
            ' Combo texts are set from the stored codes, and leader_follower_save maps them back
            ' through SelectedIndex. The item orders Nodes, Points, Lines, Surfaces and Parallel,
            ' Closest, Cone must therefore match these codes.
            Select Case CType(lf(selectedIndex), leader_follower).getDefineType()
                Case 0
                    ComboBox_3D.Text = "Nodes"
                Case 1
                    ComboBox_3D.Text = "Points"
                Case 2
                    ComboBox_3D.Text = "Lines"
                Case 3
                    ComboBox_3D.Text = "Surfaces"
            End Select

            Select Case CType(lf(selectedIndex), leader_follower).getFollowerType
                Case 0
                    ComboBox1.Text = "Parallel"
                Case 1
                    ComboBox1.Text = "Closest"
                Case 2
                    ComboBox1.Text = "Cone"
            End Select

            TextBox1.Text = CType(lf(selectedIndex), leader_follower).getAngle
            TextBox2.Text = CType(lf(selectedIndex), leader_follower).getDisplacementFactor
            ' ComboBox2 shows the stored boundary id as text, and leader_follower_save reads it
            ' back with Val.
            ComboBox2.Text = CType(lf(selectedIndex), leader_follower).getSlippingBoundary

            Select Case lf_type
                Case 0
                    Dim node_leader, node_follower As Integer()

                    node_leader = CType(lf(selectedIndex), leader_follower_node).getLeadernodeID
                    node_follower = CType(lf(selectedIndex), leader_follower_node).getFollowernodeID

                    ' A relation without arrays keeps its empty table. Rows pair leader(i) with
                    ' follower(i), which relies on both arrays having the same length, as
                    ' leader_follower_save builds them.
                    If node_leader IsNot Nothing Then
                        data_table_node.Clear()
                        For i = 0 To node_leader.Length - 1
                            data_table_node.Rows.Add(node_leader(i), node_follower(i))
                        Next
                    End If
                Case 1
                    Dim point_leader, point_follower As Integer()

                    point_leader = CType(lf(selectedIndex), leader_follower_point).getLeaderPointID
                    point_follower = CType(lf(selectedIndex), leader_follower_point).getFollowerPointID

                    If point_leader IsNot Nothing Then
                        data_table_point.Clear()
                        For i = 0 To point_leader.Length - 1
                            data_table_point.Rows.Add(point_leader(i), point_follower(i))
                        Next
                    End If
                Case 2
                    Dim line_leader, line_follower As Integer()

                    line_leader = CType(lf(selectedIndex), leader_follower_line).getLeaderlineID
                    line_follower = CType(lf(selectedIndex), leader_follower_line).getFollowerlineID

                    If line_leader IsNot Nothing Then
                        data_table_line.Clear()
                        For i = 0 To line_leader.Length - 1
                            data_table_line.Rows.Add(line_leader(i), line_follower(i))
                        Next
                    End If
                Case 3
                    Dim surface_leader, surface_follower As Integer()

                    surface_leader = CType(lf(selectedIndex), leader_follower_surface).getLeadersurfaceID
                    surface_follower = CType(lf(selectedIndex), leader_follower_surface).getFollowersurfaceID

                    If surface_leader IsNot Nothing Then
                        data_table_surface.Clear()
                        For i = 0 To surface_leader.Length - 1
                            data_table_surface.Rows.Add(surface_leader(i), surface_follower(i))
                        Next
                    End If
            End Select
        End If

        ' Bind before styling: the grid builds its columns from the table, so the column indexes
        ' used below exist only after this assignment.
        DataGridView_point.DataSource = data_table_point
        DataGridView_point.RowHeadersWidth = 40
        DataGridView_point.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_point.Columns(0).Width = 120
        DataGridView_point.Columns(1).Width = 120
        DataGridView_point.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_point.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Disallowing DBNull makes an empty id cell raise the DataError handlers below instead of
        ' being committed to the table.
        data_table_point.Columns(0).AllowDBNull = False
        data_table_point.Columns(1).AllowDBNull = False

        DataGridView_line.DataSource = data_table_line
        DataGridView_line.RowHeadersWidth = 40
        DataGridView_line.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_line.Columns(0).Width = 120
        DataGridView_line.Columns(1).Width = 120
        DataGridView_line.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_line.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_line.Columns(0).AllowDBNull = False
        data_table_line.Columns(1).AllowDBNull = False

        DataGridView_Surface.DataSource = data_table_surface
        DataGridView_Surface.RowHeadersWidth = 40
        DataGridView_Surface.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The surface grid splits its two columns as 117 and 123 pixels rather than 120 each.
        DataGridView_Surface.Columns(0).Width = 117
        DataGridView_Surface.Columns(1).Width = 123
        DataGridView_Surface.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_Surface.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_surface.Columns(0).AllowDBNull = False
        data_table_surface.Columns(1).AllowDBNull = False

        DataGridView_Node.DataSource = data_table_node
        DataGridView_Node.RowHeadersWidth = 40
        DataGridView_Node.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_Node.Columns(0).Width = 120
        DataGridView_Node.Columns(1).Width = 120
        DataGridView_Node.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_Node.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_node.Columns(0).AllowDBNull = False
        data_table_node.Columns(1).AllowDBNull = False

    End Sub

    ''' <summary>
    ''' Deletes the selected relation after an OK or Cancel confirmation, from both lf_number and
    ''' lf, and then selects a neighbouring entry.
    ''' </summary>
    Private Sub Delete_Button_Click(sender As Object, e As EventArgs) Handles Delete_Button.Click
        Dim selected_index As Integer
        selected_index = lf_number.SelectedIndex

        Dim msg_1 As String = "OK to delete selected leader-follower?"
        Dim result As MsgBoxResult
        Dim style As MsgBoxStyle
        Dim title_1 As String = "Confirm Delete"
        style = MsgBoxStyle.OkCancel

        ' With one entry or none, deleting empties everything. index and previousIndex restart at
        ' 0, so the next Add hands out id 1 and no stale position is saved.
        If (lf_number.Items.Count <= 1) Then
                'there are all deleted
                result = MsgBox(msg_1, style, title_1)
                If (result = vbOK) Then
                lf_number.Text = ""
                lf_number.Items.Clear()
                lf_number.Enabled = False
                data_table_point.Clear()
                data_table_line.Clear()
                data_table_surface.Clear()
                data_table_node.Clear()

                ' The cleared form-level tables are rebound so the grids show no rows, replacing
                ' the local tables bound by the last selection change.
                DataGridView_point.DataSource = data_table_point
                DataGridView_line.DataSource = data_table_line
                DataGridView_Surface.DataSource = data_table_surface
                DataGridView_Node.DataSource = data_table_node

                ComboBox_3D.Enabled = False
                ComboBox1.Enabled = False
                TextBox1.Enabled = False
                TextBox2.Enabled = False
                ComboBox2.Enabled = False

                lf.Clear()
                GroupBox.Enabled = False
                Delete_Button.Enabled = False
                Save_Button.Enabled = False
                index = 0
                previousIndex = 0
            End If
        Else
            ' Deleting the last entry moves the selection to the entry before it. The lf entry is
            ' removed only if it exists, because an added relation may never have been saved.
            ' index is decremented so the freed id is handed out again: for ids 1, 2 and 3 with 3
            ' deleted, index goes from 3 to 2 and the next Add lists 3.
            If selected_index = lf_number.Items.Count - 1 Then
                result = MsgBox(msg_1, style, title_1)
                If (result = vbOK) Then
                    lf_number.Items.RemoveAt(selected_index)
                    ' previousIndex is zeroed before the selection moves, so the deleted
                    ' relation's form values are not saved into the relation that takes its place.
                    previousIndex = 0
                    ' This fires lf_number_SelectedIndexChanged before lf.Remove runs. With
                    ' previousIndex at 0 it only shows the preceding relation, which is still at
                    ' the same position in lf.
                    lf_number.SelectedIndex = selected_index - 1
                    If selected_index + 1 <= lf.Count Then
                        lf.Remove(selected_index + 1)
                    End If
                    index -= 1
                End If
            Else
                result = MsgBox(msg_1, style, title_1)
                If (result = vbOK) Then
                    ' Deleting from the middle shifts later relations down one position in both
                    ' lists, so selecting the same position shows the one that followed. index is
                    ' left unchanged, so ids are not reused here.
                    lf_number.Items.RemoveAt(selected_index)
                    lf.Remove(selected_index + 1)
                    previousIndex = 0
                    lf_number.SelectedIndex = selected_index
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the form into lf(saveIndex). It creates the relation when saveIndex lies past the end
    ''' of lf, swaps in the subclass for the chosen define type, sets the scalar fields, and
    ''' rebuilds the id arrays from the rows of the grid for that type. Callers pass a 1-based
    ''' position.
    ''' </summary>
    Private Sub leader_follower_save(ByVal saveIndex)
        'create a new item if it is not defined or saveIndex
        If (saveIndex > lf.Count) Then
            If (indexAdded = True) Then
                Select Case ComboBox_3D.SelectedIndex
                    Case 0
                        ' Only the id and the class matter here. The other scalar values are
                        ' replaced from the form further down.
                        lf.Add(New leader_follower_node(index - 1, 0, 0, 0.0, 0.0, 1, Nothing, Nothing))
                    Case 1
                        lf.Add(New leader_follower_point(index - 1, 1, 0, 0.0, 0.0, 1, Nothing, Nothing))
                    Case 2
                        lf.Add(New leader_follower_line(index - 1, 2, 0, 0.0, 0.0, 1, Nothing, Nothing))
                    Case 3
                        lf.Add(New leader_follower_surface(index - 1, 3, 0, 0.0, 0.0, 1, Nothing, Nothing))
                End Select
            Else
                Select Case ComboBox_3D.SelectedIndex
                    Case 0
                        lf.Add(New leader_follower_node(index, 0, 0, 0.0, 0.0, 1, Nothing, Nothing))
                    Case 1
                        lf.Add(New leader_follower_point(index, 1, 0, 0.0, 0.0, 1, Nothing, Nothing))
                    Case 2
                        lf.Add(New leader_follower_line(index, 2, 0, 0.0, 0.0, 1, Nothing, Nothing))
                    Case 3
                        lf.Add(New leader_follower_surface(index, 3, 0, 0.0, 0.0, 1, Nothing, Nothing))
                End Select
            End If
        End If

        Dim lf_id As Integer = CType(lf(saveIndex), leader_follower).getID
        ' The grid copied later is the one for the ComboBox_3D choice; a stored relation of
        ' another type is first replaced by one of the chosen class.
        Dim lf_type As Integer = ComboBox_3D.SelectedIndex
            Select Case ComboBox_3D.SelectedIndex
                Case 0
                    If (CType(lf(saveIndex), leader_follower).getDefineType <> 0) Then
                        ' Collection.Add with the Before argument inserts at saveIndex and pushes
                        ' the old relation to saveIndex + 1, where Remove drops it. The id is
                        ' kept, and every other value, including the arrays, starts over.
                        lf.Add(New leader_follower_node(lf_id, 0, 0, 0.0, 0.0, 1, Nothing, Nothing), , saveIndex)
                        lf.Remove(saveIndex + 1)
                    End If
                Case 1
                    If (CType(lf(saveIndex), leader_follower).getDefineType <> 1) Then
                        lf.Add(New leader_follower_point(lf_id, 1, 0, 0.0, 0.0, 1, Nothing, Nothing), , saveIndex)
                        lf.Remove(saveIndex + 1)
                    End If
                Case 2
                    If (CType(lf(saveIndex), leader_follower).getDefineType <> 2) Then
                        lf.Add(New leader_follower_line(lf_id, 2, 0, 0.0, 0.0, 1, Nothing, Nothing), , saveIndex)
                        lf.Remove(saveIndex + 1)
                    End If
                Case 3
                    If (CType(lf(saveIndex), leader_follower).getDefineType <> 3) Then
                        lf.Add(New leader_follower_surface(lf_id, 3, 0, 0.0, 0.0, 1, Nothing, Nothing), , saveIndex)
                        lf.Remove(saveIndex + 1)
                    End If
            End Select

        'save some data on form for data_1
        Select Case ComboBox_3D.SelectedIndex
            Case 0
                ' The stored define type equals the ComboBox_3D position, which also matches the
                ' class ensured above.
                CType(lf(saveIndex), leader_follower).setDefineType(0)
            Case 1
                CType(lf(saveIndex), leader_follower).setDefineType(1)
            Case 2
                CType(lf(saveIndex), leader_follower).setDefineType(2)
            Case 3
                CType(lf(saveIndex), leader_follower).setDefineType(3)
        End Select

        ' With no follower type selected (SelectedIndex -1), the stored follower type is left as
        ' it was.
        Select Case ComboBox1.SelectedIndex
            Case 0
                CType(lf(saveIndex), leader_follower).setFollowerType(0)
            Case 1
                CType(lf(saveIndex), leader_follower).setFollowerType(1)
            Case 2
                CType(lf(saveIndex), leader_follower).setFollowerType(2)
        End Select

        ' Val reads the leading number of the text and gives 0 when there is none. An empty box
        ' stores 0, and text such as 12abc stores 12. A disabled angle box still supplies its
        ' text.
        CType(lf(saveIndex), leader_follower).setAngle(Val(TextBox1.Text))
        CType(lf(saveIndex), leader_follower).setDisplacementFactor(Val(TextBox2.Text))

        ' This stores the id of the chosen boundary; the "0" entry gives 0 (none).
        CType(lf(saveIndex), leader_follower).setSlippingBoundary(Val(ComboBox2.Text))

        'set other datas for data_2
        Select Case lf_type
            ' lf_type was taken from ComboBox_3D before the swap, so the grid read here matches
            ' the class of lf(saveIndex).
            Case 0
                'get data form datagridview and save it into leader_follower entity
                Dim row_node As Object = Nothing
                ' Two ArrayLists collect the kept leader and follower ids side by side, so index k
                ' in both lists describes one pair.
                Dim node_leader_candidate As ArrayList = New ArrayList
                Dim node_follwer_candidate As ArrayList = New ArrayList
                Dim node_leader As Integer
                Dim node_follwer As Integer
                ' RowCount - 2 leaves out the last grid row, the blank row offered for new input.
                ' A grid with only that row gives no iterations.
                For i = 0 To DataGridView_Node.RowCount - 2
                    row_node = DataGridView_Node.Rows(i)
                    ' Cell values are late-bound and converted to Integer on assignment. The grid
                    ' handlers below reject empty and non-numeric entries before they reach the
                    ' table.
                    node_leader = row_node.cells.item(0).value
                    node_follwer = row_node.cells.item(1).value
                    ' One pair per distinct follower, the first leader kept. Rows (1,5) and (2,5)
                    ' give the single pair (1,5).
                    If Not (node_follwer_candidate.Contains(node_follwer)) Then
                        node_leader_candidate.Add(node_leader)
                        node_follwer_candidate.Add(node_follwer)
                    End If
                Next
                ' The arrays are declared with upper bound Count - 1, so an empty grid yields two
                ' zero-length arrays rather than Nothing, and OK_Button_Click writes length 0 for
                ' them.
                Dim node_leader_array(node_leader_candidate.Count - 1), node_follower_array(node_follwer_candidate.Count - 1) As Integer
                For i = 0 To node_leader_candidate.Count - 1
                    node_leader_array(i) = node_leader_candidate(i)
                    node_follower_array(i) = node_follwer_candidate(i)
                Next
                CType(lf(saveIndex), leader_follower_node).setLeadernodeID(node_leader_array)
                CType(lf(saveIndex), leader_follower_node).setFollowernodeID(node_follower_array)
            Case 1
                'get data form datagridview and save it into leader_follower entity
                Dim row_point As Object = Nothing
                Dim point_leader_candidate As ArrayList = New ArrayList
                Dim point_follwer_candidate As ArrayList = New ArrayList
                Dim point_leader As Integer
                Dim point_follwer As Integer
                ' Same row range and follower de-duplication as for nodes, applied to the point
                ' grid.
                For i = 0 To DataGridView_point.RowCount - 2
                    row_point = DataGridView_point.Rows(i)
                    point_leader = row_point.cells.item(0).value
                    point_follwer = row_point.cells.item(1).value
                    If Not (point_follwer_candidate.Contains(point_follwer)) Then
                        point_leader_candidate.Add(point_leader)
                        point_follwer_candidate.Add(point_follwer)
                    End If
                Next
                Dim point_leader_array(point_leader_candidate.Count - 1), point_follower_array(point_follwer_candidate.Count - 1) As Integer
                For i = 0 To point_leader_candidate.Count - 1
                    point_leader_array(i) = point_leader_candidate(i)
                    point_follower_array(i) = point_follwer_candidate(i)
                Next
                CType(lf(saveIndex), leader_follower_point).setLeaderPointID(point_leader_array)
                CType(lf(saveIndex), leader_follower_point).setFollowerPointID(point_follower_array)
            Case 2
                'get data form datagridview and save it into leader_follower entity
                Dim row_line As Object = Nothing
                Dim line_leader_candidate As ArrayList = New ArrayList
                Dim line_follwer_candidate As ArrayList = New ArrayList
                Dim line_leader As Integer
                Dim line_follwer As Integer
                For i = 0 To DataGridView_line.RowCount - 2
                    row_line = DataGridView_line.Rows(i)
                    line_leader = row_line.cells.item(0).value
                    line_follwer = row_line.cells.item(1).value
                    If Not (line_follwer_candidate.Contains(line_follwer)) Then
                        line_leader_candidate.Add(line_leader)
                        line_follwer_candidate.Add(line_follwer)
                    End If
                Next
                Dim line_leader_array(line_leader_candidate.Count - 1), line_follower_array(line_follwer_candidate.Count - 1) As Integer
                For i = 0 To line_leader_candidate.Count - 1
                    line_leader_array(i) = line_leader_candidate(i)
                    line_follower_array(i) = line_follwer_candidate(i)
                Next
                CType(lf(saveIndex), leader_follower_line).setLeaderlineID(line_leader_array)
                CType(lf(saveIndex), leader_follower_line).setFollowerlineID(line_follower_array)
            Case 3
                'get data form datagridview and save it into leader_follower entity
                Dim row_surface As Object = Nothing
                Dim surface_leader_candidate As ArrayList = New ArrayList
                Dim surface_follwer_candidate As ArrayList = New ArrayList
                Dim surface_leader As Integer
                Dim surface_follwer As Integer
                For i = 0 To DataGridView_Surface.RowCount - 2
                    row_surface = DataGridView_Surface.Rows(i)
                    surface_leader = row_surface.cells.item(0).value
                    surface_follwer = row_surface.cells.item(1).value
                    If Not (surface_follwer_candidate.Contains(surface_follwer)) Then
                        surface_leader_candidate.Add(surface_leader)
                        surface_follwer_candidate.Add(surface_follwer)
                    End If
                Next
                Dim surface_leader_array(surface_leader_candidate.Count - 1), surface_follower_array(surface_follwer_candidate.Count - 1) As Integer
                For i = 0 To surface_leader_candidate.Count - 1
                    surface_leader_array(i) = surface_leader_candidate(i)
                    surface_follower_array(i) = surface_follwer_candidate(i)
                Next
                CType(lf(saveIndex), leader_follower_surface).setLeadersurfaceID(surface_leader_array)
                CType(lf(saveIndex), leader_follower_surface).setFollowersurfaceID(surface_follower_array)
        End Select
    End Sub

    ''' <summary>
    ''' Handles ComboBox_3D and shows only the grid for the chosen define type, the same grid that
    ''' leader_follower_save reads.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_3D.SelectedIndexChanged

        Select Case ComboBox_3D.SelectedIndex
            Case 0
                DataGridView_point.Hide()
                DataGridView_line.Hide()
                DataGridView_Surface.Hide()
                DataGridView_Node.Show()
            Case 1
                DataGridView_point.Show()
                DataGridView_line.Hide()
                DataGridView_Surface.Hide()
                DataGridView_Node.Hide()
            Case 2
                DataGridView_point.Hide()
                DataGridView_line.Show()
                DataGridView_Surface.Hide()
                DataGridView_Node.Hide()
            Case 3
                DataGridView_point.Hide()
                DataGridView_line.Hide()
                DataGridView_Surface.Show()
                DataGridView_Node.Hide()
        End Select

    End Sub

    ''' <summary>
    ''' Lets the user pick entities in FEMAP and puts their ids into the leader column of the grid
    ''' for the current define type, replacing its rows. The follower column is left empty for the
    ''' user to fill.
    ''' </summary>
    Private Sub Pick_Button_Click(sender As Object, e As EventArgs) Handles Pick_Button.Click
        'Attach to active FEMAP session
        Dim app As femap.model
        On Error Resume Next
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Return
        End If

        ' The form is hidden while FEMAP's selection prompt is active and shown again afterwards,
        ' whatever the pick returned.
        Me.Hide()
        Select Case ComboBox_3D.SelectedIndex
            Case 0
                Dim entid, conid As Object
                entid = Nothing
                conid = Nothing
                Dim count_fetch As Integer
                app.feGetElementFaces("Please select node to define leader-follower", 0, 0, 0, count_fetch, entid, conid)
            Case 1
                Dim set_1 As femap.Set
                set_1 = app.feSet
                Dim rc As Integer = set_1.Select(femap.zDataType.FT_POINT, True, "Please select point to define leader-follower")
                ' FE_NOT_EXIST produces the "no entities" message, both in a dialog and in the
                ' Femap message window.
                If (rc = femap.zReturnCode.FE_NOT_EXIST) Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If
                ' Rows.Add with a single value fills only the first column, Leader Point ID. An
                ' empty pick still clears the table and leaves it empty.
                data_table_point.Clear()
                ' Next moves to each selected id in turn and returns false after the last one.
                ' CurrentID gives the id at the current position.
                While set_1.Next
                    data_table_point.Rows.Add(set_1.CurrentID)
                End While
                ' Binding the form-level table replaces the table that
                ' lf_number_SelectedIndexChanged had bound, so a later save reads these picked
                ' rows.
                DataGridView_point.DataSource = data_table_point
            Case 2

            Case 3
                Dim set_3 As femap.Set
                set_3 = app.feSet
                Dim rc As Integer = set_3.Select(femap.zDataType.FT_SURFACE, True, "Please select surface to apply boundary conditions to")
                If (rc = femap.zReturnCode.FE_NOT_EXIST) Then
                    MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                    app.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities of the selected type exist.")
                End If
                ' Surfaces follow the same clear, fill and rebind steps as points, using the
                ' form-level surface table.
                data_table_surface.Clear()
                While set_3.Next
                    data_table_surface.Rows.Add(set_3.CurrentID)
                End While
                DataGridView_Surface.DataSource = data_table_surface
        End Select
        Me.Show()
    End Sub

    'data valisation for DataGridView_point
    Private Sub DataGridView_point_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_point.CellValidating

        ' Runs when the current cell is about to lose focus. The column name comes from the bound
        ' DataTable, so it equals the caption set in lf_number_SelectedIndexChanged. Setting
        ' Cancel keeps focus in the cell until it holds a numeric value.
        Dim headerText As String = DataGridView_point.Columns(e.ColumnIndex).Name

        If headerText = "Leader Point ID" Then
            ' Confirm that the cell is not empty.
            If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
                DataGridView_point.Rows(e.RowIndex).ErrorText = "Leader point number must not be empty"
                MsgBox("Leader point number must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
            ' Confirm that the cell is a number.
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView_point.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        ElseIf headerText = "Follower Point ID" Then
            ' Confirm that the cell is not empty.
            If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
                DataGridView_point.Rows(e.RowIndex).ErrorText = "Follower point number must not be empty"
                MsgBox("Follower point number must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
            ' Confirm that the cell is a number.
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView_point.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        End If

    End Sub

    'handle not null exception for datagridview_point
    Private Sub DataGridView_point_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridView_point.DataError

        ' Block leaving the current cell if it contains a DBNULL value in a column that does not allow NULLs.
        If IsDBNull(DataGridView_point.Rows(e.RowIndex).Cells(0).Value) Then

            ' The table rejects DBNull in both columns, so committing a row with an empty cell
            ' lands here. The leader cell is checked first, and only the first empty cell of the
            ' row is reported.
            DataGridView_point.Rows(e.RowIndex).ErrorText = _
                "Leader point number must not be empty"

            MsgBox("Leader point number in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            ' Moving CurrentCell to the empty column and starting an edit puts the user straight
            ' into the cell that needs a value.
            DataGridView_point.CurrentCell = DataGridView_point(0, e.RowIndex)
            DataGridView_point.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView_point.Rows(e.RowIndex).Cells(1).Value) Then

            DataGridView_point.Rows(e.RowIndex).ErrorText = _
                "Follower point number must not be empty"

            MsgBox("Follower point number in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView_point.CurrentCell = DataGridView_point(1, e.RowIndex)
            DataGridView_point.BeginEdit(True)
            e.Cancel = True
        End If

    End Sub

    Private Sub DataGridView_point_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView_point.CellEndEdit
        ' Clears the row error once editing ends, so a message set during validation disappears
        ' after the cell is corrected.
        DataGridView_point.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_point_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_point.EditingControlShowing
        ' The grid can reuse its editing control for other cells. Removing the handler before
        ' adding it keeps exactly one NumericValuesOnly subscription, and RemoveHandler does
        ' nothing when the handler is not attached.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    'data valisation for DataGridView_line
    Private Sub DataGridView_line_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_line.CellValidating

        ' Same empty and numeric checks as the point grid, keyed on the line column names.
        Dim headerText As String = DataGridView_line.Columns(e.ColumnIndex).Name

        If headerText = "Leader Line ID" Then
            ' Confirm that the cell is not empty.
            If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
                DataGridView_line.Rows(e.RowIndex).ErrorText = "Leader line number must not be empty"
                MsgBox("Leader line number must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
            ' Confirm that the cell is a number.
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView_line.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        ElseIf headerText = "Follower Line ID" Then
            ' Confirm that the cell is not empty.
            If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
                DataGridView_line.Rows(e.RowIndex).ErrorText = "Follower line number must not be empty"
                MsgBox("Follower line number must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
            ' Confirm that the cell is a number.
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView_line.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        End If
    End Sub

    'handle not null exception for datagridview_line
    Private Sub DataGridView_line_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridView_line.DataError

        ' Block leaving the current cell if it contains a DBNULL value in a column that does not allow NULLs.
        If IsDBNull(DataGridView_line.Rows(e.RowIndex).Cells(0).Value) Then

            DataGridView_line.Rows(e.RowIndex).ErrorText = _
                "Leader line number must not be empty"

            ' Same row numbering as the point grid: zero-based e.RowIndex plus 1.
            MsgBox("Leader line number in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView_line.CurrentCell = DataGridView_line(0, e.RowIndex)
            DataGridView_line.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView_line.Rows(e.RowIndex).Cells(1).Value) Then

            DataGridView_line.Rows(e.RowIndex).ErrorText = _
                "Follower line number must not be empty"

            MsgBox("Follower line number in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView_line.CurrentCell = DataGridView_line(1, e.RowIndex)
            DataGridView_line.BeginEdit(True)
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_line_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_line.CellEndEdit
        DataGridView_line.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_line_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_line.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    'data validation for datagridview_surface
    Private Sub DataGridView_surface_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_Surface.CellValidating

        ' Surface cells get the same checks, keyed on the surface column names.
        Dim headerText As String = DataGridView_Surface.Columns(e.ColumnIndex).Name

        If headerText = "Leader Surface ID" Then
            ' Confirm that the cell is not empty.
            If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
                DataGridView_Surface.Rows(e.RowIndex).ErrorText = "Leader surface number must not be empty"
                MsgBox("Leader surface number must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
            ' Confirm that the cell is a number.
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView_Surface.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        ElseIf headerText = "Follower Surface ID" Then
            ' Confirm that the cell is not empty.
            If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
                DataGridView_Surface.Rows(e.RowIndex).ErrorText = "Follower surface number must not be empty"
                MsgBox("Follower surface number must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
            ' Confirm that the cell is a number.
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView_Surface.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        End If

    End Sub

    'handle not null exception for datagridview_surface
    Private Sub DataGridView_surface_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridView_Surface.DataError

        ' Block leaving the current cell if it contains a DBNULL value in a column that does not allow NULLs.
        If IsDBNull(DataGridView_Surface.Rows(e.RowIndex).Cells(0).Value) Then

            DataGridView_Surface.Rows(e.RowIndex).ErrorText = _
                "Leader surface number must not be empty"

            MsgBox("Leader surface number in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView_Surface.CurrentCell = DataGridView_Surface(0, e.RowIndex)
            DataGridView_Surface.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView_Surface.Rows(e.RowIndex).Cells(1).Value) Then

            DataGridView_Surface.Rows(e.RowIndex).ErrorText = _
                "Follower surface number must not be empty"

            MsgBox("Follower surface number in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView_Surface.CurrentCell = DataGridView_Surface(1, e.RowIndex)
            DataGridView_Surface.BeginEdit(True)
            e.Cancel = True
        End If

    End Sub

    Private Sub DataGridView_surface_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Surface.CellEndEdit
        DataGridView_Surface.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_surface_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_Surface.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    'Data vallidation for datagridview_node
    Private Sub DataGridView_node_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles DataGridView_Node.CellValidating

        ' Node cells get the same checks, keyed on the node column names.
        Dim headerText As String = DataGridView_Node.Columns(e.ColumnIndex).Name

        If headerText = "Leader Node ID" Then
            ' Confirm that the cell is not empty.
            If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
                DataGridView_Node.Rows(e.RowIndex).ErrorText = "Leader node number must not be empty"
                MsgBox("Leader node number must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
            ' Confirm that the cell is a number.
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView_Node.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        ElseIf headerText = "Follower Node ID" Then
            ' Confirm that the cell is not empty.
            If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
                DataGridView_Node.Rows(e.RowIndex).ErrorText = "Follower node number must not be empty"
                MsgBox("Follower node number must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
            ' Confirm that the cell is a number.
            If Not IsNumeric(e.FormattedValue) Then
                DataGridView_Node.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
                MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        End If
    End Sub

    'handle null value exception for datagridview_node
    Private Sub DataGridView_node_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridView_Node.DataError

        ' Block leaving the current cell if it contains a DBNULL value in a column that does not allow NULLs.
        If IsDBNull(DataGridView_Node.Rows(e.RowIndex).Cells(0).Value) Then

            DataGridView_Node.Rows(e.RowIndex).ErrorText = _
                "Leader node number must not be empty"

            MsgBox("Leader node number in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView_Node.CurrentCell = DataGridView_Node(0, e.RowIndex)
            DataGridView_Node.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView_Node.Rows(e.RowIndex).Cells(1).Value) Then

            DataGridView_Node.Rows(e.RowIndex).ErrorText = _
                "Follower node number must not be empty"

            MsgBox("Follower node number in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView_Node.CurrentCell = DataGridView_Node(1, e.RowIndex)
            DataGridView_Node.BeginEdit(True)
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_node_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Node.CellEndEdit
        DataGridView_Node.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_node_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView_Node.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Blocks every typed character except the digits 0 to 9 and Backspace by marking the key press
    ''' as handled. Keys.D0 to Keys.D9 are 48 to 57, the character codes of '0' to '9', and
    ''' Keys.Back is 8, the Backspace character. So '5' (53) passes, while '.' (46) and '-' (45) are
    ''' blocked, and typed ids are non-negative whole numbers.
    ''' </summary>
    Private Sub NumericValuesOnly(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim key_press As Integer = Asc(e.KeyChar)

        If key_press <> Keys.Back Then
            If key_press < Keys.D0 OrElse key_press > Keys.D9 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        ' Shows only the leader column of the point grid. A hidden column keeps its values, and
        ' leader_follower_save still reads both columns.
        DataGridView_point.Columns(0).Visible = True
        DataGridView_point.Columns(1).Visible = False
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        DataGridView_point.Columns(0).Visible = False
        DataGridView_point.Columns(1).Visible = True
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The angle box is editable only for Cone (position 2). For Parallel and Closest it keeps
        ' its text, which leader_follower_save still stores.
        Select Case ComboBox1.SelectedIndex
            Case 0
                TextBox1.Enabled = False
            Case 1
                TextBox1.Enabled = False
            Case 2
                TextBox1.Enabled = True
        End Select
    End Sub

    Private Sub TextBox1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        ' Accepts angles from 0 to 90 inclusive: 90 passes, while 90.5 and -1 are rejected.
        ' Setting Cancel keeps focus in the box until the value is valid, and CDbl parses with the
        ' current culture.
        If IsNumeric(TextBox1.Text) Then
            If (CDbl(TextBox1.Text) < 0 Or CDbl(TextBox1.Text) > 90) Then
                MsgBox("Specified Value " & TextBox1.Text & " is not within Allowable Range (0.0 to 90.0)", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Return
        End If
    End Sub

    Private Sub TextBox2_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        ' Accepts any number of 0 or more, with no upper limit: 0 passes and -0.1 is rejected.
        If IsNumeric(TextBox2.Text) Then
            If CDbl(TextBox2.Text) < 0 Then
                MsgBox("Specified Value " & TextBox2.Text & " is Less Than 0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                Return
            End If
        Else
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Return
        End If
    End Sub
End Class
