''' <summary>
''' Lets the user build and edit a numbered list of boundary records kept in the running FEMAP
''' model's user data; each record is 2D (curves, or element-edge pairs) or 3D (surfaces, or
''' element-face pairs), plus an apply_to flag. Load reads the records into the fsi collection and
''' the fsi_number list, the grids show one record at a time, and Pick_Button fills a grid from an
''' interactive FEMAP selection. Grid contents reach fsi only through fsi_2d_save and fsi_3d_save,
''' which run when the selection moves, on Save_Button and on OK_Button. The shared state is fsi,
''' whose positions track fsi_number's items, together with the index, selectedIndex, previousIndex
''' and indexAdded fields that tie Add, Delete and selection changes together. OK_Button writes
''' every record and then the header, and closes the form; Cancel closes it without writing.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Boundary records in list order, holding fsi_2D or fsi_3D objects; 1-based position k here
    ''' matches 0-based item k - 1 of fsi_number.
    ''' </summary>
    Dim fsi As New Collection
    ''' <summary>
    ''' Highest boundary number handed out so far; Add_Button raises it, deleting the last entry
    ''' lowers it, and it is saved in the header and reloaded so numbering carries on between
    ''' sessions.
    ''' </summary>
    Dim index As Integer = 0
    ''' <summary>
    ''' 1-based position of the boundary now shown, set on every selection change and used by
    ''' Save_Button.
    ''' </summary>
    Dim selectedIndex As Integer
    ''' <summary>
    ''' 1-based position shown before the current selection, whose grids are saved when the
    ''' selection moves; 0 means there is nothing to save, which Delete sets so a removed entry is
    ''' not written back.
    ''' </summary>
    Dim previousIndex As Integer = 0
    ''' <summary>
    ''' Set by Add_Button and cleared by the next selection change, which then shows empty tables
    ''' instead of reading fsi; while it is set, the save helpers number a missing record index - 1,
    ''' because index has already moved on.
    ''' </summary>
    Dim indexAdded As Boolean = False
    ''' <summary>
    ''' These four tables are filled by Pick_Button and cleared by Delete; selection changes bind
    ''' the grids to fresh local tables instead.
    ''' </summary>
    Dim data_table_2d_1 As New DataTable
    Dim data_table_2d_2 As New DataTable
    Dim data_table_3d_1 As New DataTable
    Dim data_table_3d_2 As New DataTable

    ''' <summary>
    ''' Attaches to the running FEMAP session and rebuilds fsi and the fsi_number list from the
    ''' stored user data; with no session the form keeps its designed state.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim model As femap.model
        model = GetObject(, "femap.model")
        ' GetObject with an empty path attaches to an instance that is already running, so this
        ' exits when none is.
        If Err.Number <> 0 Then
            Exit Sub
        End If

        Dim fsi_data, user_data_2d, user_data_3d As femap.UserData
        fsi_data = model.feUserData
        user_data_2d = model.feUserData
        user_data_3d = model.feUserData

        ' The same column headers are built on each selection change, so Pick results and stored
        ' records appear in matching grids.
        data_table_2d_1.Columns.Add("Curve Number")
        data_table_2d_2.Columns.Add("Element")
        data_table_2d_2.Columns.Add("Edge")

        data_table_3d_1.Columns.Add("Surface Number")
        data_table_3d_2.Columns.Add("Element")
        data_table_3d_2.Columns.Add("Face")

        Dim n_fsi As Integer
        Dim id As Integer
        Dim ret As Integer
        Dim ind As Integer
        Dim fsi_type As Integer
        Dim n_edge As Integer
        Dim n_curve As Integer
        Dim n_elemID As Integer
        Dim curve As Object = Nothing
        Dim elemID_list As Object = Nothing
        Dim edge_list As Object = Nothing
        Dim surface As Object = Nothing
        Dim face_list As Object = Nothing
        Dim n_face As Integer
        Dim n_surface As Integer
        Dim n_elemID_3d As Integer

        ' A return of FE_OK is treated as the header record being found. The header holds the
        ' boundary count, then index, then an id and a type for each boundary.
        ret = fsi_data.GetTitle("fsi_data")
        ' These two reads run whatever GetTitle returned; only the test below decides whether the
        ' values are used.
        fsi_data.ReadLong(n_fsi)
        fsi_data.ReadLong(index)
        If ret = femap.zReturnCode.FE_OK And n_fsi > 0 Then

            ' Record titles carry the position ind, not the id, matching how OK_Button writes
            ' them; for example the third record, with id 7, is read from fsi_2d_3 or fsi_3d_3.
            For ind = 1 To n_fsi
                fsi_data.ReadLong(id)
                fsi_data.ReadLong(fsi_type)
                Select Case fsi_type
                    Case 1
                        ret = user_data_2d.GetTitle("fsi_2d_" & ind)
                        ' The arrays are reset before each record so each ReadLongArray call
                        ' starts from Nothing rather than from the previous record's array.
                        curve = Nothing
                        elemID_list = Nothing
                        edge_list = Nothing
                        ' Record layout: curve count and curves, element count and elements, edge
                        ' count and edges, then apply_to, in the same order OK_Button writes them.
                        user_data_2d.ReadLong(n_curve)
                        user_data_2d.ReadLongArray(n_curve, curve)
                        user_data_2d.ReadLong(n_elemID)
                        user_data_2d.ReadLongArray(n_elemID, elemID_list)
                        user_data_2d.ReadLong(n_edge)
                        user_data_2d.ReadLongArray(n_edge, edge_list)
                        Dim apply_to As Integer
                        user_data_2d.ReadLong(apply_to)
                        fsi.Add(New fsi_2D(id, curve, elemID_list, edge_list, apply_to))
                        fsi_number.Items.Add(id)
                        ' Selecting the last record raises fsi_number_SelectedIndexChanged, which
                        ' shows it; previousIndex is still 0 at that point, so nothing is saved
                        ' back.
                        If ind = n_fsi Then
                            fsi_number.SelectedItem = id
                        End If
                    Case 2
                        ret = user_data_3d.GetTitle("fsi_3d_" & ind)
                        surface = Nothing
                        elemID_list = Nothing
                        face_list = Nothing
                        user_data_3d.ReadLong(n_surface)
                        user_data_3d.ReadLongArray(n_surface, surface)
                        user_data_3d.ReadLong(n_elemID_3d)
                        user_data_3d.ReadLongArray(n_elemID_3d, elemID_list)
                        user_data_3d.ReadLong(n_face)
                        user_data_3d.ReadLongArray(n_face, face_list)
                        Dim apply_to As Integer
                        user_data_3d.ReadLong(apply_to)
                        fsi.Add(New fsi_3D(id, surface, elemID_list, face_list, apply_to))
                        fsi_number.Items.Add(id)
                        If ind = n_fsi Then
                            fsi_number.SelectedItem = id
                        End If
                End Select
            Next
        Else
            ' With no header or zero boundaries, editing stays off until Add_Button enables it,
            ' and numbering restarts from 0.
            fsi_number.Enabled = False
            model_type.Enabled = False
            GroupBox.Enabled = False
            GroupBox_2D.Enabled = False
            ComboBox_2D.Enabled = False
            GroupBox_3D.Enabled = False
            ComboBox_3D.Enabled = False
            Delete_Button.Enabled = False
            Save_Button.Enabled = False
            Pick_Button.Enabled = False
            index = 0
        End If

    End Sub

    ''' <summary>
    ''' Stores the shown boundary from the grids, writes every record and then the header to the
    ''' model's user data, and closes the form.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Dim model As femap.model
        model = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            MsgBox("The FEMAP model could not be reached; the FSI boundaries were not saved.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If

        ' index is 0 after a load with no records or after deleting the only boundary, and then
        ' nothing is stored from the grids; otherwise the displayed type picks the helper.
        If index <> 0 Then
            Select Case model_type.SelectedIndex
                Case 0
                    fsi_2d_save(fsi_number.SelectedIndex + 1)
                Case 1
                    fsi_3d_save(fsi_number.SelectedIndex + 1)
            End Select
        End If
        Dim fsi_data, user_data_2d, user_data_3d As femap.UserData
        fsi_data = model.feUserData
        user_data_2d = model.feUserData
        user_data_3d = model.feUserData
        ' Header layout matches Load: the count and index, then one id and type pair per record,
        ' appended inside the loop; the header title is set only after the loop, once every pair
        ' has been written.
        fsi_data.WriteLong(fsi.Count)
        fsi_data.WriteLong(index)

        Dim ret, id, ind, fsi_type As Integer
        For ind = 1 To fsi.Count
            id = CType(fsi(ind), fsi).getID
            fsi_type = CType(fsi(ind), fsi).getFSItype
            fsi_data.WriteLong(id)
            fsi_data.WriteLong(fsi_type)

            ' Records are titled by their current position, so after a delete the later records
            ' move down; for example the fourth record, if 2D, is written as fsi_2d_3 once one
            ' record before it has been removed.
            Select Case fsi_type
                Case 1
                    Dim curve(), elementID(), edgeID() As Integer
                    Dim apply_to As Integer
                    curve = CType(fsi(ind), fsi_2D).getCurve
                    elementID = CType(fsi(ind), fsi_2D).getElemID
                    edgeID = CType(fsi(ind), fsi_2D).getEdgeID
                    apply_to = CType(fsi(ind), fsi_2D).getApply_to
                    ' Each array is preceded by its length, so that Load knows how many values to
                    ' hand to ReadLongArray.
                    user_data_2d.WriteLong(curve.Length)
                    user_data_2d.WriteLongArray(curve.Length, curve)
                    user_data_2d.WriteLong(elementID.Length)
                    user_data_2d.WriteLongArray(elementID.Length, elementID)
                    user_data_2d.WriteLong(edgeID.Length)
                    user_data_2d.WriteLongArray(edgeID.Length, edgeID)
                    user_data_2d.WriteLong(apply_to)
                    ret = user_data_2d.PutTitle("fsi_2d_" & ind)
                    ' Truncate(0) follows each PutTitle, so the next 2D record written through
                    ' user_data_2d starts again at length 0.
                    user_data_2d.Truncate(0)
                Case 2
                    Dim surface(), elementID_3d(), faceID() As Integer
                    Dim apply_to As Integer
                    surface = CType(fsi(ind), fsi_3D).getSurface
                    elementID_3d = CType(fsi(ind), fsi_3D).getElemID
                    faceID = CType(fsi(ind), fsi_3D).getFaceID
                    apply_to = CType(fsi(ind), fsi_3D).getApply_to
                    user_data_3d.WriteLong(surface.Length)
                    user_data_3d.WriteLongArray(surface.Length, surface)
                    user_data_3d.WriteLong(elementID_3d.Length)
                    user_data_3d.WriteLongArray(elementID_3d.Length, elementID_3d)
                    user_data_3d.WriteLong(faceID.Length)
                    user_data_3d.WriteLongArray(faceID.Length, faceID)
                    user_data_3d.WriteLong(apply_to)
                    ret = user_data_3d.PutTitle("fsi_3d_" & ind)
                    user_data_3d.Truncate(0)
            End Select
        Next
        ret = fsi_data.PutTitle("fsi_data")

        Me.Close()
    End Sub

    Private Sub Cancal_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancal_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns editing on if the 2D or the 3D group is off, then adds and selects the next boundary
    ''' number; the record itself enters fsi only when a save helper later runs for its position.
    ''' </summary>
    Private Sub Add_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_Button.Click
        If GroupBox_2D.Enabled = False Then
            fsi_number.Enabled = True
            model_type.Enabled = True
            GroupBox.Enabled = True
            GroupBox_2D.Enabled = True
            ComboBox_2D.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
            Pick_Button.Enabled = True
        End If

        If GroupBox_3D.Enabled = False Then
            fsi_number.Enabled = True
            model_type.Enabled = True
            GroupBox.Enabled = True
            GroupBox_3D.Enabled = True
            ComboBox_3D.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
            Pick_Button.Enabled = True
        End If

        ' The selection made below raises the selection change while indexAdded is True; that
        ' handler first saves the previously shown boundary and then shows empty tables.
        index = index + 1
        indexAdded = True
        fsi_number.Items.Add(index)
        fsi_number.SelectedItem = index
        Save_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' Stores the grids into the shown position as the type chosen in model_type; with no type
    ''' chosen nothing is stored.
    ''' </summary>
    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click

        Select Case model_type.SelectedIndex
            Case 0
                fsi_2d_save(selectedIndex)
            Case 1
                fsi_3d_save(selectedIndex)
        End Select

    End Sub

    ''' <summary>
    ''' Saves the previously shown boundary, then loads the selected one into new tables and binds
    ''' them to all four grids.
    ''' </summary>
    Private Sub fsi_number_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fsi_number.SelectedIndexChanged
        ' SelectedIndex is -1 after Items.Clear or while nothing is selected, so there is no
        ' record to show.
        If fsi_number.SelectedIndex < 0 Then Return
        selectedIndex = fsi_number.SelectedIndex + 1

        ' The save uses the type displayed now, so a boundary shown as 2D and then switched to 3D
        ' is stored as 3D at its old position.
        If previousIndex > 0 Then
            Select Case model_type.SelectedIndex
                Case 0
                    fsi_2d_save(previousIndex)
                Case 1
                    fsi_3d_save(previousIndex)
            End Select
        End If
        previousIndex = selectedIndex

        ' Because the tables are new each time, grid edits reach fsi only through the save helpers
        ' and never through a table shared with a stored record.
        Dim dt_2d_1, dt_2d_2 As New DataTable
        dt_2d_1.Columns.Add("Curve Number")
        dt_2d_2.Columns.Add("Element")
        dt_2d_2.Columns.Add("Edge")
        Dim dt_3d_1, dt_3d_2 As New DataTable
        dt_3d_1.Columns.Add("Surface Number")
        dt_3d_2.Columns.Add("Element")
        dt_3d_2.Columns.Add("Face")

        ComboBox_2D.Text = "Curve"
        ComboBox_3D.Text = "Surface"
        ' A boundary added by Add_Button has no record in fsi yet, so it gets empty tables and
        ' keeps the current model type.
        If indexAdded = True Then
            Select Case model_type.SelectedIndex
                Case 0
                    dt_2d_1.Clear()
                    dt_2d_2.Clear()
                Case 1
                    dt_3d_1.Clear()
                    dt_3d_2.Clear()
            End Select
            indexAdded = False
        Else

            ' getFSItype gives 1 for a 2D record and 2 for a 3D record, the same codes written to
            ' the header.
            Dim fsi_type As Integer = CType(fsi(selectedIndex), fsi).getFSItype

            Select Case fsi_type
                Case 1
                    Dim curve(), elementID(), edgeID() As Integer
                    Dim i As Integer
                    Dim apply_to As Integer

                    If selectedIndex > fsi.Count Then
                        GoTo leave_edit
                    End If
                    curve = CType(fsi(selectedIndex), fsi_2D).getCurve
                    If Not curve Is Nothing Then
                        dt_2d_1.Clear()
                        For i = 0 To curve.Length - 1
                            dt_2d_1.Rows.Add(curve(i))
                        Next
                    End If
                    elementID = CType(fsi(selectedIndex), fsi_2D).getElemID
                    edgeID = CType(fsi(selectedIndex), fsi_2D).getEdgeID
                    ' fsi_2d_save stores elements and edges as parallel arrays of equal length, so
                    ' edgeID(i) pairs with elementID(i).
                    If Not elementID Is Nothing Then
                        dt_2d_2.Clear()
                        For i = 0 To elementID.Length - 1
                            dt_2d_2.Rows.Add(elementID(i), edgeID(i))
                        Next
                    End If

                    apply_to = CType(fsi(selectedIndex), fsi_2D).getApply_to
                    ' apply_to holds ComboBox_2D's index from the last save, and the combo text is
                    ' set to match it here.
                    Select Case apply_to
                        Case 0
                            ComboBox_2D.Text = "Curve"
                        Case 1
                            ComboBox_2D.Text = "Element"
                    End Select
                    ' Setting the type raises model_type_SelectedIndexChanged, which shows the 2D
                    ' group and hides the 3D one.
                    model_type.SelectedIndex = 0

                Case 2
                    If selectedIndex > fsi.Count Then
                        GoTo leave_edit
                    End If
                    Dim surface(), elementID(), faceID() As Integer
                    Dim i As Integer
                    Dim apply_to As Integer

                    surface = CType(fsi(selectedIndex), fsi_3D).getSurface
                    If Not surface Is Nothing Then
                        dt_3d_1.Clear()
                        For i = 0 To surface.Length - 1
                            dt_3d_1.Rows.Add(surface(i))
                        Next
                    End If
                    elementID = CType(fsi(selectedIndex), fsi_3D).getElemID
                    faceID = CType(fsi(selectedIndex), fsi_3D).getFaceID
                    If Not elementID Is Nothing Then
                        dt_3d_2.Clear()
                        For i = 0 To elementID.Length - 1
                            dt_3d_2.Rows.Add(elementID(i), faceID(i))
                        Next
                    End If

                    apply_to = CType(fsi(selectedIndex), fsi_3D).getApply_to
                    Select Case apply_to
                        Case 0
                            ComboBox_3D.Text = "Surface"
                        Case 1
                            ComboBox_3D.Text = "Element"
                    End Select
                    model_type.SelectedIndex = 1
            End Select
        End If

' All paths end here and bind all four grids, so the grids of the type not in use are emptied for
' this boundary too.
leave_edit:

        DataGridView_2d_1.DataSource = dt_2d_1
        DataGridView_2d_1.RowHeadersWidth = 40
        DataGridView_2d_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_2d_1.Columns(0).Width = 172
        DataGridView_2d_1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' With AllowDBNull False, committing an empty cell raises the grid's DataError, which the
        ' handlers below report.
        dt_2d_1.Columns(0).AllowDBNull = False

        DataGridView_2d_2.DataSource = dt_2d_2
        DataGridView_2d_2.RowHeadersWidth = 40
        DataGridView_2d_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_2d_2.Columns(0).Width = 86
        DataGridView_2d_2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_2d_2.Columns(1).Width = 86
        DataGridView_2d_2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dt_2d_2.Columns(0).AllowDBNull = False
        dt_2d_2.Columns(1).AllowDBNull = False

        DataGridView_3d_1.DataSource = dt_3d_1
        DataGridView_3d_1.RowHeadersWidth = 40
        DataGridView_3d_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_3d_1.Columns(0).Width = 172
        DataGridView_3d_1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dt_3d_1.Columns(0).AllowDBNull = False

        DataGridView_3d_2.DataSource = dt_3d_2
        DataGridView_3d_2.RowHeadersWidth = 40
        DataGridView_3d_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_3d_2.Columns(0).Width = 86
        DataGridView_3d_2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_3d_2.Columns(1).Width = 86
        DataGridView_3d_2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dt_3d_2.Columns(0).AllowDBNull = False
        dt_3d_2.Columns(1).AllowDBNull = False

    End Sub

    Private Sub model_type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles model_type.SelectedIndexChanged
        Select Case model_type.SelectedIndex
            Case 0
                GroupBox_2D.Show()
                ComboBox_2D.Show()
                GroupBox_3D.Hide()
                ComboBox_3D.Hide()
            Case 1
                GroupBox_2D.Hide()
                ComboBox_2D.Hide()
                GroupBox_3D.Show()
                ComboBox_3D.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Handles three cases by list size and position, and each case asks for confirmation before
    ''' changing anything.
    ''' </summary>
    Private Sub Delete_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete_Button.Click
        ' This 0-based local hides the field of the same name; the matching fsi positions are one
        ' higher.
        Dim selectedIndex As Integer = fsi_number.SelectedIndex

        ' Deleting the only boundary empties fsi and the list, clears the Pick tables and resets
        ' numbering, so the next Add starts again at 1.
        If fsi_number.Items.Count <= 1 Then
            Dim msg As String = "OK to delete selected boundary condition?"
            Dim style As MsgBoxStyle = MsgBoxStyle.OkCancel
            Dim title As String = "Confirm Delete"
            Dim response As MsgBoxResult = MsgBox(msg, style, title)
            If response = MsgBoxResult.Ok Then
                fsi_number.Text = ""
                fsi_number.Items.Clear()
                fsi_number.Enabled = False
                model_type.Enabled = False
                data_table_2d_1.Clear()
                data_table_2d_2.Clear()
                DataGridView_2d_1.DataSource = data_table_2d_1
                DataGridView_2d_2.DataSource = data_table_2d_2
                data_table_3d_1.Clear()
                data_table_3d_2.Clear()
                DataGridView_3d_1.DataSource = data_table_3d_1
                DataGridView_3d_2.DataSource = data_table_3d_2
                fsi.Clear()
                GroupBox.Enabled = False
                Delete_Button.Enabled = False
                Save_Button.Enabled = False
                index = 0
                previousIndex = 0
            End If
        ElseIf selectedIndex = fsi_number.Items.Count - 1 Then
            Dim msg As String = "OK to delete selected boundary condition?"
            Dim style As MsgBoxStyle = MsgBoxStyle.OkCancel
            Dim title As String = "Confirm Delete"
            Dim response As MsgBoxResult = MsgBox(msg, style, title)
            If response = MsgBoxResult.Ok Then
                fsi_number.Items.RemoveAt(selectedIndex)
                previousIndex = 0
                fsi_number.SelectedIndex = selectedIndex - 1
                ' An added boundary that was never saved has no record at this position, so the
                ' removal is skipped for it.
                If selectedIndex + 1 <= fsi.Count Then
                    fsi.Remove(selectedIndex + 1)
                End If
                index = index - 1
            End If
        Else
            Dim msg As String = "OK to delete selected boundary condition?"
            Dim style As MsgBoxStyle = MsgBoxStyle.OkCancel
            Dim title As String = "Confirm Delete"
            Dim response As MsgBoxResult = MsgBox(msg, style, title)
            If response = MsgBoxResult.Ok Then
                fsi_number.Items.RemoveAt(selectedIndex)
                fsi.Remove(selectedIndex + 1)
                previousIndex = 0
                fsi_number.SelectedIndex = selectedIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the 2D grids into the record at saveIndex (1-based); a missing record is first
    ''' created at the end, and a 3D record there is replaced by an empty 2D one with the same id.
    ''' </summary>
    Private Sub fsi_2d_save(ByVal saveIndex)
        ' Example: index is 3 and fsi.Count is 2 with the third boundary never saved; Add raises
        ' index to 4, and the selection change saves position 3 while indexAdded is True, so the
        ' new record gets id 3, which is index - 1.
        If saveIndex > fsi.Count Then
            If indexAdded = True Then
                fsi.Add(New fsi_2D(index - 1, Nothing, Nothing, Nothing, Nothing))
            Else
                fsi.Add(New fsi_2D(index, Nothing, Nothing, Nothing, Nothing))
            End If
        End If



            Dim fsi_id, fsi_type As Integer
            fsi_id = CType(fsi(saveIndex), fsi).getID
            fsi_type = CType(fsi(saveIndex), fsi).getFSItype
            If fsi_type <> 1 Then
                ' Inserting the new record before saveIndex and then removing the old one, now at
                ' saveIndex + 1, keeps the id and position while changing the type.
                fsi.Add(New fsi_2D(fsi_id, Nothing, Nothing, Nothing, Nothing), , saveIndex)
                fsi.Remove(saveIndex + 1)
            End If


        Dim elementID As ArrayList
        Dim edgeID As ArrayList
        Dim elemID_array(), edgeID_array() As Integer
        Dim i As Integer
        Dim check As ArrayList
        Dim eleA, edgeA As Integer
        Dim list As Object = Nothing

        check = New ArrayList
        ' The last grid row is left out as the empty new-row line, and curves are deduplicated in
        ' first-seen order, so rows 5, 7, 5 are stored as 5, 7.
        For i = 0 To DataGridView_2d_1.RowCount() - 2
            list = DataGridView_2d_1.Rows(i)
            eleA = list.cells.item(0).value
            If Not check.Contains(eleA) Then
                check.Add(eleA)
            End If
        Next
        Dim curve_array() As Integer
        ' With no rows, check.Count is 0 and ReDim with upper bound -1 gives an empty array, which
        ' OK_Button writes with length 0.
        ReDim curve_array(check.Count - 1)
        For i = 0 To check.Count - 1
            curve_array(i) = check(i)
        Next
        CType(fsi(saveIndex), fsi_2D).setCurve(curve_array)

        elementID = New ArrayList
        edgeID = New ArrayList
        ' Every element and edge row is kept, duplicates included, and both lists grow together,
        ' so the arrays stay the same length.
        For i = 0 To DataGridView_2d_2.RowCount() - 2
            list = DataGridView_2d_2.Rows(i)
            eleA = list.cells.item(0).value
            edgeA = list.cells.item(1).value

            elementID.Add(eleA)
            edgeID.Add(edgeA)
        Next

        ReDim elemID_array(elementID.Count - 1)
        ReDim edgeID_array(edgeID.Count - 1)
        For i = 0 To elementID.Count - 1
            elemID_array(i) = elementID(i)
            edgeID_array(i) = edgeID(i)
        Next
        CType(fsi(saveIndex), fsi_2D).setElemID(elemID_array)
        CType(fsi(saveIndex), fsi_2D).setEdgeID(edgeID_array)

        ' A SelectedIndex of -1 leaves the stored apply_to unchanged.
        Select Case ComboBox_2D.SelectedIndex
            Case 0
                CType(fsi(saveIndex), fsi_2D).setApply_to(0)
            Case 1
                CType(fsi(saveIndex), fsi_2D).setApply_to(1)
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same steps as fsi_2d_save for the 3D grids, with surfaces and faces, and
    ''' replaces a 2D record of the same id.
    ''' </summary>
    Private Sub fsi_3d_save(ByVal saveIndex)
        If saveIndex > fsi.Count Then
            If indexAdded = True Then
                fsi.Add(New fsi_3D(index - 1, Nothing, Nothing, Nothing, Nothing))
            Else
                fsi.Add(New fsi_3D(index, Nothing, Nothing, Nothing, Nothing))
            End If
        End If

            Dim fsi_id, fsi_type As Integer
            fsi_id = CType(fsi(saveIndex), fsi).getID
            fsi_type = CType(fsi(saveIndex), fsi).getFSItype
            If fsi_type <> 2 Then
                fsi.Add(New fsi_3D(fsi_id, Nothing, Nothing, Nothing, Nothing), , saveIndex)
                fsi.Remove(saveIndex + 1)
            End If

        Dim elementID As ArrayList
        Dim faceID As ArrayList
        Dim elemID_array(), faceID_array() As Integer
        Dim i As Integer
        Dim eleA, faceA As Integer
        Dim list As Object = Nothing

        Dim check As ArrayList
        check = New ArrayList
        ' Surfaces are deduplicated in first-seen order like curves, while element and face pairs
        ' below keep every row.
        For i = 0 To DataGridView_3d_1.RowCount() - 2
            list = DataGridView_3d_1.Rows(i)
            eleA = list.cells.item(0).value
            If Not check.Contains(eleA) Then
                check.Add(eleA)
            End If
        Next
        Dim surface_array() As Integer
        ReDim surface_array(check.Count - 1)
        For i = 0 To check.Count - 1
            surface_array(i) = check(i)
        Next
        CType(fsi(saveIndex), fsi_3D).setSurface(surface_array)

        elementID = New ArrayList
        faceID = New ArrayList
        For i = 0 To DataGridView_3d_2.RowCount() - 2
            list = DataGridView_3d_2.Rows(i)
            eleA = list.cells.item(0).value
            faceA = list.cells.item(1).value

            elementID.Add(eleA)
            faceID.Add(faceA)
        Next

        ReDim elemID_array(elementID.Count - 1)
        ReDim faceID_array(faceID.Count - 1)
        For i = 0 To elementID.Count - 1
            elemID_array(i) = elementID(i)
            faceID_array(i) = faceID(i)
        Next
        CType(fsi(saveIndex), fsi_3D).setElemID(elemID_array)
        CType(fsi(saveIndex), fsi_3D).setFaceID(faceID_array)

        Select Case ComboBox_3D.SelectedIndex
            Case 0
                CType(fsi(saveIndex), fsi_3D).setApply_to(0)
            Case 1
                CType(fsi(saveIndex), fsi_3D).setApply_to(1)
        End Select
    End Sub

    ''' <summary>
    ''' Shows the curve list for index 0 and the element-edge list for 1; any other index changes
    ''' nothing.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_2D.SelectedIndexChanged
        Select Case ComboBox_2D.SelectedIndex
            Case 0
                DataGridView_2d_1.Show()
                DataGridView_2d_2.Hide()
            Case 1
                DataGridView_2d_1.Hide()
                DataGridView_2d_2.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Shows the surface list for index 0 and the element-face list for 1; any other index changes
    ''' nothing.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_3D.SelectedIndexChanged
        Select Case ComboBox_3D.SelectedIndex
            Case 0
                DataGridView_3d_1.Show()
                DataGridView_3d_2.Hide()
            Case 1
                DataGridView_3d_1.Hide()
                DataGridView_3d_2.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Hides the form while FEMAP takes an interactive pick, fills the matching Pick table, binds
    ''' it to its grid and shows the form again; with no running session it returns before hiding
    ''' anything.
    ''' </summary>
    Private Sub Pick_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button.Click
        On Error Resume Next
        Dim model As femap.model
        model = GetObject(, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        Me.Hide()

        Select Case model_type.SelectedIndex
            Case 0
                Select Case ComboBox_2D.SelectedIndex

                    Case 0
                        Dim rc As Integer
                        Dim curve_Set As femap.Set
                        curve_Set = model.feSet
                        rc = curve_Set.Select(femap.zDataType.FT_CURVE, True, _
                                                    "Please select curve to apply boundary conditions to")
                        ' A cancelled pick leaves the grid as it was.
                        If (rc = femap.zReturnCode.FE_CANCEL) Then Exit Select
                        ' A missing-entity result is reported, but the code carries on, so the
                        ' table is still cleared and refilled from whatever the set holds.
                        If (rc = femap.zReturnCode.FE_NOT_EXIST) Then
                            MsgBox("No entities of the selected type exist", _
                                MsgBoxStyle.Critical, "Error")
                            model.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                               "No entities of the selected type exist.")
                        End If

                        data_table_2d_1.Clear()
                        ' Each ID in the set becomes one row, in the order the set yields them.
                        While curve_Set.Next <> 0
                            data_table_2d_1.Rows.Add(curve_Set.CurrentID)
                        End While
                        DataGridView_2d_1.DataSource = data_table_2d_1

                    Case 1
                        Dim element_count, element_id As Integer
                        Dim element_object As Object = Nothing
                        Dim element_mask As Object = Nothing
                        ' feGetElementFaces returns a count and two arrays; the first fills the
                        ' Element column and the second the Edge column, paired by position.
                        model.feGetElementFaces("Please select element to apply boundary conditions to", _
                                                 0, 0, 0, _
                                                 element_count, element_object, element_mask)

                        data_table_2d_2.Clear()
                        For element_id = 0 To element_count - 1
                            data_table_2d_2.Rows.Add(element_object(element_id), _
                                                  element_mask(element_id))
                        Next
                        DataGridView_2d_2.DataSource = data_table_2d_2
                End Select

            Case 1
                Select Case ComboBox_3D.SelectedIndex
                    Case 0

                        Dim rc As Integer
                        Dim surface_Set As femap.Set
                        surface_Set = model.feSet
                        rc = surface_Set.Select(femap.zDataType.FT_SURFACE, True, _
                                                    "Please select surface to apply boundary conditions to")
                        If (rc = femap.zReturnCode.FE_CANCEL) Then Exit Select
                        If (rc = femap.zReturnCode.FE_NOT_EXIST) Then
                            MsgBox("No entities of the selected type exist", _
                                MsgBoxStyle.Critical, "Error")
                            model.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                               "No entities of the selected type exist.")
                        End If

                        data_table_3d_1.Clear()
                        While surface_Set.Next <> 0
                            data_table_3d_1.Rows.Add(surface_Set.CurrentID)
                        End While
                        DataGridView_3d_1.DataSource = data_table_3d_1

                    Case 1
                        Dim element_count, element_id As Integer
                        Dim element_face As Object = Nothing
                        Dim element_mask As Object = Nothing
                        ' The same call fills the Element and Face columns here, pairing the two
                        ' returned arrays by position.
                        model.feGetElementFaces("Please select element to apply boundary conditions to", _
                                                 0, 0, 0, _
                                                 element_count, element_face, element_mask)

                        data_table_3d_2.Clear()
                        For element_id = 0 To element_count - 1
                            data_table_3d_2.Rows.Add(element_face(element_id), _
                                                  element_mask(element_id))
                        Next
                        DataGridView_3d_2.DataSource = data_table_3d_2
                End Select

        End Select

        ' Also reached after a cancelled pick, because Exit Select leaves only the innermost
        ' Select Case.
        Me.Show()

    End Sub

    ''' <summary>
    ''' Shown for any data error the grid reports, and an empty commit into the non-null column is
    ''' one such error.
    ''' </summary>
    Private Sub DataGridView_2d_1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_2d_1.DataError
        MsgBox("Curve number must not be empty", _
                MsgBoxStyle.Critical, "Error")
    End Sub

    ''' <summary>
    ''' Once editing ends, clears any error text that was left on the row.
    ''' </summary>
    Private Sub DataGridView_2d_1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_2d_1.CellEndEdit
        DataGridView_2d_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    ''' <summary>
    ''' Removing the handler before adding it keeps a single NumericValuesOnly handler when the grid
    ''' reuses its editing control for another cell.
    ''' </summary>
    Private Sub DataGridView_2d_1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_2d_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_2d_2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_2d_2.DataError
        MsgBox("Element or edge number must not be empty", _
               MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_2d_2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_2d_2.CellEndEdit
        DataGridView_2d_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_2d_2_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_2d_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Empty text passes here and is caught by AllowDBNull on commit; any other non-numeric text
    ''' keeps the cell in edit mode through e.Cancel.
    ''' </summary>
    Private Sub DataGridView_3d_1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_3d_1.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
        ElseIf Not IsNumeric(e.FormattedValue) Then
            DataGridView_3d_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_3d_1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_3d_1.DataError
        MsgBox("Surface number must not be empty", _
                MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_3d_1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_3d_1.CellEndEdit
        DataGridView_3d_1.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_3d_1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_3d_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Same check as the surface grid, applied to both the element and face columns.
    ''' </summary>
    Private Sub DataGridView_3d_2_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_3d_2.CellValidating
        If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
        ElseIf Not IsNumeric(e.FormattedValue) Then
            DataGridView_3d_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_3d_2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_3d_2.DataError
        MsgBox("Element or face number must not be empty", _
               MsgBoxStyle.Critical, "Error")
    End Sub

    Private Sub DataGridView_3d_2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_3d_2.CellEndEdit
        DataGridView_3d_2.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_3d_2_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_3d_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Lets through backspace (8) and the digits 0 to 9 (48 to 57) and swallows every other key, so
    ''' minus signs and decimal points cannot be typed into the grids.
    ''' </summary>
    Private Sub NumericValuesOnly(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Select Case Asc(e.KeyChar)
            Case 8
            Case 48 To 57
            Case Else
                e.Handled = True
        End Select
    End Sub
End Class
