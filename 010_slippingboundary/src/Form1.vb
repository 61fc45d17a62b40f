' Edits the slipping boundary conditions stored in the running FEMAP model and writes them back
' when OK is pressed. On load it reads the boundary cell numbers and every stored entry from FEMAP
' user data into the in-memory collection sb. Each entry's position in sb lines up with an item in
' the sb_number combo box. Choosing an item first copies the grids of the entry shown before it
' back into sb, then shows the chosen entry's curve or surface list and its element/edge or
' element/face pairs. The Pick button fills those grids by selecting entities in FEMAP. On OK the
' current entry is saved and the header plus one record per entry are written.
Imports femap.zTable
Imports System.Globalization

Public Class Form1

    ''' <summary>
    ''' Boundary entries held as slipping_boundary_2D or slipping_boundary_3D objects in a 1-based
    ''' Collection; position p matches sb_number item p - 1, and an entry that was added but not yet
    ''' saved has a combo item but no object here.
    ''' </summary>
    Dim sb As New Collection
    ''' <summary>
    ''' Highest boundary id handed out so far; Add increments it to make the next id, it is stored
    ''' in and restored from the header record, and 0 means there are no entries.
    ''' </summary>
    Dim index As Int32 = 0
    ''' <summary>
    ''' Position in sb (1-based) of the entry now shown, i.e. the combo's SelectedIndex + 1.
    ''' </summary>
    Dim selectedIndex As Int32
    ''' <summary>
    ''' Position of the entry shown before the current selection change, whose grids are saved back
    ''' first; 0 means there is nothing to save.
    ''' </summary>
    Dim previousIndex As Int32 = 0

    ''' <summary>
    ''' Set by Add and cleared on the next selection change; while set, that change shows empty
    ''' grids instead of loading from sb, and the save routines skip their type check.
    ''' </summary>
    Dim indexAdded As Boolean = False

    ''' <summary>
    ''' Form-level tables that Load gives columns, Delete clears and Pick fills; the selection
    ''' handler binds the grids to its own new tables instead.
    ''' </summary>
    Dim data_table_2d_1 As New DataTable
    Dim data_table_2d_2 As New DataTable

    Dim data_table_3d_1 As New DataTable
    Dim data_table_3d_2 As New DataTable

    ''' <summary>
    ''' Reads the boundary cell list and every stored slipping boundary from FEMAP user data, then
    ''' either selects the last entry, which shows it, or disables editing when nothing is stored.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set the culture to en-US
        Dim culture As CultureInfo = New CultureInfo("en-US")

        ' Sets en-US as the default culture for the application's threads, which governs how
        ' numbers are parsed and shown.
        CultureInfo.DefaultThreadCurrentCulture = culture
        CultureInfo.DefaultThreadCurrentUICulture = culture

        ' From here on any runtime error moves to the next statement, so failed reads leave
        ' variables at their earlier values instead of stopping the load.
        On Error Resume Next

        Dim app As femap.model

        ' Attaches to an already running FEMAP; if none is running, Err is set and the form opens
        ' with empty lists.
        app = GetObject(, "femap.model")

        If Err.Number Then
            Exit Sub
        End If

        Const table_name_sbc As String = "boundary_cell_table"
        Const field_name_sbc As String = "boundary_cell_table_"
        Const table_name_sb As String = "slipping_boundary_data"
        Const table_name_sb_2d As String = "slipping_boundary_2d_"
        Const table_name_sb_3d As String = "slipping_boundary_3d_"

        Dim data_p As femap.UserData
        Dim cell_num As Int32
        Dim n As Int32


        data_p = app.feUserData

        Dim result As Int32
        ' The boundary cell table keeps its count under one title, and each cell number i under a
        ' title ending in i; for example 3 cells are read from the titles ending in 1, 2 and 3.
        result = data_p.GetTitle(table_name_sbc)
        data_p.ReadLong(n)

        ' Cell numbers are added to the drop-down in stored order; a count of 0 leaves it empty.
        For i = 1 To n

            data_p.GetTitle(field_name_sbc & i)
            data_p.ReadLong(cell_num)
            bcell_number.Items.Add(cell_num)

        Next


        ' Get slipping boundary
        Dim data_sb_p As femap.UserData
        Dim data_sb_2d_p As femap.UserData
        Dim data_sb_3d_p As femap.UserData

        ' Each record title gets its own user-data object, so reading a per-entry record does not
        ' move the read position of the header record.
        data_sb_p = app.feUserData
        data_sb_2d_p = app.feUserData
        data_sb_3d_p = app.feUserData

        ' Data table for Curve
        data_table_2d_1.Columns.Add("Curve Number")

        ' Data table for Element and Edge
        data_table_2d_2.Columns.Add("Element")
        data_table_2d_2.Columns.Add("Edge")


        ' Data table for Surface
        data_table_3d_1.Columns.Add("Surface Number")

        ' Data table for Element and Face
        data_table_3d_2.Columns.Add("Element")
        data_table_3d_2.Columns.Add("Face")


        ' Header record layout, in the order OK_Button_Click writes it: entry count, the id
        ' counter, then id, type and boundary cell id for each entry.
        result = data_sb_p.GetTitle(table_name_sb)
        Dim n_s As Int32
        data_sb_p.ReadLong(n_s)
        ' Restores the id counter so that new entries continue after the highest id ever handed
        ' out, even if lower ids were deleted.
        data_sb_p.ReadLong(index)

        ' Entries load only when GetTitle returned FE_OK and the count is positive; otherwise editing
        ' stays disabled until Add is pressed.
        If result = femap.zReturnCode.FE_OK And n_s > 0 Then

            ' p is the entry's position in the header, and the per-entry record title is built
            ' from p rather than from the id.
            For p = 1 To n_s

                Dim id As Int32
                Dim type As Int32
                Dim bcell_ID As Int32

                data_sb_p.ReadLong(id)
                data_sb_p.ReadLong(type)
                data_sb_p.ReadLong(bcell_ID)

                Select Case type

                    Case 1  ' 2D sb

                        ' For Curve
                        result = data_sb_2d_p.GetTitle(table_name_sb_2d & p)

                        Dim n_c As Int32
                        Dim c As Object = Nothing
                        Dim n_e As Int32
                        Dim elem As Object = Nothing
                        Dim n_ed As Int32
                        Dim ed As Object = Nothing

                        ' Per-entry record layout: curve count and curve ids, element count and
                        ' element ids, edge count and edge numbers, then apply_to; it must match
                        ' the write order in OK_Button_Click.
                        data_sb_2d_p.ReadLong(n_c)
                        data_sb_2d_p.ReadLongArray(n_c, c)
                        data_sb_2d_p.ReadLong(n_e)
                        data_sb_2d_p.ReadLongArray(n_e, elem)
                        data_sb_2d_p.ReadLong(n_ed)
                        data_sb_2d_p.ReadLongArray(n_ed, ed)

                        Dim apply_to As Int32
                        data_sb_2d_p.ReadLong(apply_to)

                        ' Appending in header order keeps sb position p aligned with combo item p
                        ' - 1.
                        sb.Add(New slipping_boundary_2D(id, bcell_ID, c, elem, ed, apply_to))

                        sb_number.Items.Add(id)

                        ' Selecting only after the last entry is loaded means the selection
                        ' handler it triggers can find every sb position; previousIndex is still 0
                        ' here, so nothing is saved back.
                        If p = n_s Then
                            sb_number.SelectedItem = id
                        End If

                    Case 2  ' 3D sb

                        ' For Surface
                        result = data_sb_3d_p.GetTitle(table_name_sb_3d & p)

                        Dim n_c As Int32
                        Dim c As Object = Nothing
                        Dim n_e As Int32
                        Dim elem As Object = Nothing
                        Dim n_ed As Int32
                        Dim ed As Object = Nothing

                        data_sb_3d_p.ReadLong(n_c)
                        data_sb_3d_p.ReadLongArray(n_c, c)
                        data_sb_3d_p.ReadLong(n_e)
                        data_sb_3d_p.ReadLongArray(n_e, elem)
                        data_sb_3d_p.ReadLong(n_ed)
                        data_sb_3d_p.ReadLongArray(n_ed, ed)

                        Dim apply_to As Int32
                        data_sb_3d_p.ReadLong(apply_to)

                        ' 3D records use the same layout, with surfaces in place of curves and
                        ' face numbers in place of edges.
                        sb.Add(New slipping_boundary_3D(id, bcell_ID, c, elem, ed, apply_to))

                        sb_number.Items.Add(id)

                        If p = n_s Then
                            sb_number.SelectedItem = id
                        End If


                End Select
            Next

        Else

            ' With no stored entries every editing control stays off until Add enables them.
            sb_number.Enabled = False
            model_type.Enabled = False
            bcell_number.Enabled = False
            GroupBox.Enabled = False
            GroupBox_2D.Enabled = False
            ComboBox_2D.Enabled = False
            GroupBox_3D.Enabled = False
            ComboBox_3D.Enabled = False
            Delete_Button.Enabled = False
            Save_Button.Enabled = False
            Pick_Button.Enabled = False

            ' Restarts the id counter, so the first Add creates id 1.
            index = 0

        End If

    End Sub

    ''' <summary>
    ''' Copies the shown entry's grids into sb, writes every entry and the header to FEMAP user
    ''' data, then closes the form.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        On Error Resume Next

        Dim app As femap.model

        app = GetObject(, "femap.model")

        If Err.Number Then
            MsgBox("The FEMAP model could not be reached; the slipping boundaries were not saved.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If


        ' index = 0 means no entry exists, so there is nothing on screen to save.
        If Not index = 0 Then

            Select Case model_type.SelectedIndex

                Case 0   ' 2D
                    ' The combo's 0-based SelectedIndex plus 1 gives the entry's sb position.
                    sb_2d_save(sb_number.SelectedIndex + 1)

                Case 1   ' 3D
                    sb_3d_save(sb_number.SelectedIndex + 1)

            End Select

        End If


        ' save the table for slipping boundary

        Const table_name_sb As String = "slipping_boundary_data"

        ' The 2D slipping boudnary
        Const table_name_sb_2d As String = "slipping_boundary_2d_"

        ' The 3D slipping boundary
        Const table_name_sb_3d As String = "slipping_boundary_3d_"


        Dim data_sb_p As femap.UserData
        Dim data_sb_2d_p As femap.UserData
        Dim data_sb_3d_p As femap.UserData


        Dim result As Int32


        ' One object buffers the header while the other two buffer one per-entry record at a time.
        data_sb_p = app.feUserData
        data_sb_2d_p = app.feUserData
        data_sb_3d_p = app.feUserData

        ' Write Int32 title to database
        data_sb_p.WriteLong(sb.Count)
        ' The count is taken from sb, so a combo item that was added but never saved is not
        ' written.
        data_sb_p.WriteLong(index)

        ' The per-entry title suffix i is the entry's current position, so after a deletion the
        ' later entries are stored under shifted titles; Load reads titles 1 to count only.
        For i = 1 To sb.Count

            Dim id As Int32
            Dim type As Int32
            Dim bcell_ID As Int32

            ' Every entry answers these three getters whichever subclass it is; the subclass cast
            ' is needed only for the arrays.
            id = CType(sb(i), slipping_boundary).getID()
            type = CType(sb(i), slipping_boundary).getsbtype()
            bcell_ID = CType(sb(i), slipping_boundary).getBcellID()

            data_sb_p.WriteLong(id)
            data_sb_p.WriteLong(type)
            data_sb_p.WriteLong(bcell_ID)

            Select Case type

                Case 1  ' 2D sb

                    Dim c_ID() As Int32 = CType(sb(i), slipping_boundary_2D).getCurve()
                    Dim e_ID() As Int32 = CType(sb(i), slipping_boundary_2D).getElemID()
                    Dim ed_ID() As Int32 = CType(sb(i), slipping_boundary_2D).getEdgeID()
                    Dim apply_to As Int32 = CType(sb(i), slipping_boundary_2D).getApply_to()

                    ' Write Int32 title to database
                    data_sb_2d_p.WriteLong(c_ID.Length)
                    ' Each array is preceded by its length so that Load can read it back with
                    ' ReadLongArray; an empty array is written as a count of 0.
                    data_sb_2d_p.WriteLongArray(c_ID.Length, c_ID)
                    data_sb_2d_p.WriteLong(e_ID.Length)
                    data_sb_2d_p.WriteLongArray(e_ID.Length, e_ID)
                    data_sb_2d_p.WriteLong(ed_ID.Length)
                    data_sb_2d_p.WriteLongArray(ed_ID.Length, ed_ID)
                    data_sb_2d_p.WriteLong(apply_to)
                    ' The buffered values are stored under the title, and the buffer is then
                    ' truncated so that the next entry's record starts empty.
                    result = data_sb_2d_p.PutTitle(table_name_sb_2d & i)

                    ' release the memory
                    data_sb_2d_p.Truncate(0)

                Case 2  ' 3D sb

                    Dim s_ID() As Int32 = CType(sb(i), slipping_boundary_3D).getSurface()
                    Dim e_ID() As Int32 = CType(sb(i), slipping_boundary_3D).getElemID()
                    Dim ed_ID() As Int32 = CType(sb(i), slipping_boundary_3D).getFaceID()
                    Dim apply_to As Int32 = CType(sb(i), slipping_boundary_3D).getApply_to()


                    data_sb_3d_p.WriteLong(s_ID.Length)
                    data_sb_3d_p.WriteLongArray(s_ID.Length, s_ID)
                    data_sb_3d_p.WriteLong(e_ID.Length)
                    data_sb_3d_p.WriteLongArray(e_ID.Length, e_ID)
                    data_sb_3d_p.WriteLong(ed_ID.Length)
                    data_sb_3d_p.WriteLongArray(ed_ID.Length, ed_ID)
                    data_sb_3d_p.WriteLong(apply_to)

                    ' Write Int32 title to database
                    result = data_sb_3d_p.PutTitle(table_name_sb_3d & i)

                    ' release the memory
                    data_sb_3d_p.Truncate(0)

            End Select

        Next

        ' The header is stored last, after its buffer has collected the fields of every entry from
        ' the loop.
        result = data_sb_p.PutTitle(table_name_sb)


        ' Closing without writing is also what Cancel does, so unsaved edits are only kept by OK.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without writing anything to FEMAP.
    ''' </summary>
    Private Sub Cancal_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancal_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates a new entry with the next id, turning on the editing controls first if Load or
    ''' Delete left them off.
    ''' </summary>
    Private Sub Add_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_Button.Click

        ' Turns on the shared controls and the 2D group; the block below does the same for the 3D
        ' group, so after Add both groups are enabled.
        If GroupBox_2D.Enabled = False Then

            sb_number.Enabled = True
            model_type.Enabled = True
            bcell_number.Enabled = True
            GroupBox.Enabled = True
            GroupBox_2D.Enabled = True
            ComboBox_2D.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
            Pick_Button.Enabled = True

        End If


        If GroupBox_3D.Enabled = False Then

            sb_number.Enabled = True
            model_type.Enabled = True
            bcell_number.Enabled = True
            GroupBox.Enabled = True
            GroupBox_3D.Enabled = True
            ComboBox_3D.Enabled = True
            Delete_Button.Enabled = True
            Save_Button.Enabled = True
            Pick_Button.Enabled = True

        End If


        ' The new entry gets id index + 1, and it gets no object in sb until one of the save
        ' routines appends it.
        index = index + 1
        indexAdded = True


        sb_number.Items.Add(index)

        ' Selecting the new item fires the selection handler, which saves the previously shown
        ' entry, shows empty grids because indexAdded is set, and then clears the flag.
        sb_number.SelectedItem = index

        Save_Button.Enabled = True

    End Sub

    ''' <summary>
    ''' Copies the grids of the shown entry into sb using the type currently chosen in model_type;
    ''' nothing is written to FEMAP until OK.
    ''' </summary>
    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click

        Select Case model_type.SelectedIndex

            Case 0   ' 2D
                sb_2d_save(selectedIndex)

            Case 1   ' 3D
                sb_3d_save(selectedIndex)

        End Select


    End Sub

    ''' <summary>
    ''' Saves the entry that was shown, then rebinds the four grids to new tables filled from the
    ''' selected entry, or left empty for a new one.
    ''' </summary>
    Private Sub sb_number_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sb_number.SelectedIndexChanged
        ' SelectedIndex is -1 while the list is cleared or the text is reset, and there is then no
        ' entry to show.
        If sb_number.SelectedIndex < 0 Then Return

        selectedIndex = sb_number.SelectedIndex + 1


        ' The save has to come before the grids are rebound, because it reads the rows that are
        ' still shown; model_type still holds the old entry's type at this point.
        If previousIndex > 0 Then

            Select Case model_type.SelectedIndex

                Case 0   ' 2D
                    sb_2d_save(previousIndex)

                Case 1   ' 3D
                    sb_3d_save(previousIndex)
            End Select

        End If

        ' Recording the new position here makes the next selection change save this entry.
        previousIndex = selectedIndex

        ' Local tables named like the fields; the grids below are bound to these, so each
        ' selection starts from new, empty tables.
        Dim data_table_2d_1 As New DataTable
        Dim data_table_2d_2 As New DataTable

        data_table_2d_1.Columns.Add("Curve Number")
        data_table_2d_2.Columns.Add("Element")
        data_table_2d_2.Columns.Add("Edge")

        Dim data_table_3d_1 As New DataTable
        Dim data_table_3d_2 As New DataTable

        data_table_3d_1.Columns.Add("Surface Number")
        data_table_3d_2.Columns.Add("Element")
        data_table_3d_2.Columns.Add("Face")

        ' Sets the default apply-to choice, which is replaced below by the stored one.
        ComboBox_2D.Text = "Curve"
        ComboBox_3D.Text = "Surface"

        ' A new entry has nothing in sb to load, so its grids stay empty.
        If indexAdded Then

            Select Case model_type.SelectedIndex

                Case 0
                    data_table_2d_1.Clear()
                    data_table_2d_2.Clear()

                Case 1
                    data_table_3d_1.Clear()
                    data_table_3d_2.Clear()

            End Select

            indexAdded = False

        Else

            ' The stored type (1 = 2D, 2 = 3D) decides which grids are filled and which model_type
            ' option is chosen.
            Dim t As Int32 = CType(sb(selectedIndex), slipping_boundary).getsbtype()

            ' The boundary cell is shown as text, so a value that is not in the drop-down list
            ' still appears.
            bcell_number.Text = CType(sb(selectedIndex), slipping_boundary).getBcellID()

            Select Case t

                Case 1  ' 2D sb

                    If selectedIndex > sb.Count Then
                        Exit Select
                    End If

                    ' For Curve
                    Dim curve() As Int32 = CType(sb(selectedIndex), slipping_boundary_2D).getCurve()

                    If Not curve Is Nothing Then

                        data_table_2d_1.Clear()

                        For k = 0 To curve.Length - 1
                            data_table_2d_1.Rows.Add(curve(k))
                        Next

                    End If


                    ' For Element and Edge
                    Dim elem() As Int32 = CType(sb(selectedIndex), slipping_boundary_2D).getElemID()
                    Dim edge() As Int32 = CType(sb(selectedIndex), slipping_boundary_2D).getEdgeID()

                    If Not elem Is Nothing Then

                        data_table_2d_2.Clear()

                        For k = 0 To elem.Length - 1
                            ' Element and edge arrays are filled together by the save routine, so
                            ' index k in one is paired with index k in the other.
                            data_table_2d_2.Rows.Add(elem(k), edge(k))
                        Next

                    End If

                    ' apply_to 0 means curves and 1 means elements, the same mapping that
                    ' sb_2d_save uses when it stores ComboBox_2D.SelectedIndex.
                    Select Case CType(sb(selectedIndex), slipping_boundary_2D).getApply_to()

                        Case 0

                            ComboBox_2D.Text = "Curve"

                        Case 1

                            ComboBox_2D.Text = "Element"

                    End Select

                    ' Changing model_type fires its handler, which shows the 2D group and hides
                    ' the 3D group.
                    model_type.SelectedIndex = 0

                Case 2  ' 3D sb

                    If selectedIndex > sb.Count Then
                        Exit Select
                    End If

                    ' For Surface
                    Dim surface() As Int32 = CType(sb(selectedIndex), slipping_boundary_3D).getSurface()

                    If Not surface Is Nothing Then

                        data_table_3d_1.Clear()

                        For k = 0 To surface.Length - 1
                            data_table_3d_1.Rows.Add(surface(k))
                        Next

                    End If


                    ' For Element and Face
                    Dim elem() As Int32 = CType(sb(selectedIndex), slipping_boundary_3D).getElemID()
                    Dim face() As Int32 = CType(sb(selectedIndex), slipping_boundary_3D).getFaceID()

                    If Not elem Is Nothing Then

                        data_table_3d_2.Clear()

                        For k = 0 To elem.Length - 1
                            data_table_3d_2.Rows.Add(elem(k), face(k))
                        Next

                    End If

                    Select Case CType(sb(selectedIndex), slipping_boundary_3D).getApply_to()

                        Case 0

                            ComboBox_3D.Text = "Surface"

                        Case 1

                            ComboBox_3D.Text = "Element"

                    End Select

                    model_type.SelectedIndex = 1

            End Select

        End If

        ' Widths 172 and 86 + 86 make the one-column and two-column grids equally wide; rows start
        ' 40 pixels in because of the row header.
        DataGridView_2d_1.DataSource = data_table_2d_1
        DataGridView_2d_1.RowHeadersWidth = 40
        DataGridView_2d_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_2d_1.Columns(0).Width = 172
        DataGridView_2d_1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' With nulls disallowed, leaving a cell empty raises the grid's DataError, which shows the
        ' matching message below.
        data_table_2d_1.Columns(0).AllowDBNull = False

        DataGridView_2d_2.DataSource = data_table_2d_2
        DataGridView_2d_2.RowHeadersWidth = 40
        DataGridView_2d_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_2d_2.Columns(0).Width = 86
        DataGridView_2d_2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_2d_2.Columns(1).Width = 86
        DataGridView_2d_2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        data_table_2d_2.Columns(0).AllowDBNull = False
        data_table_2d_2.Columns(1).AllowDBNull = False

        DataGridView_3d_1.DataSource = data_table_3d_1
        DataGridView_3d_1.RowHeadersWidth = 40
        DataGridView_3d_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_3d_1.Columns(0).Width = 172
        DataGridView_3d_1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        data_table_3d_1.Columns(0).AllowDBNull = False

        DataGridView_3d_2.DataSource = data_table_3d_2
        DataGridView_3d_2.RowHeadersWidth = 40
        DataGridView_3d_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_3d_2.Columns(0).Width = 86
        DataGridView_3d_2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_3d_2.Columns(1).Width = 86
        DataGridView_3d_2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        data_table_3d_2.Columns(0).AllowDBNull = False
        data_table_3d_2.Columns(1).AllowDBNull = False

    End Sub

    ''' <summary>
    ''' Shows only the group and apply-to box for the chosen dimension; the hidden group's grids
    ''' keep their rows.
    ''' </summary>
    Private Sub model_type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles model_type.SelectedIndexChanged

        Select Case model_type.SelectedIndex

            Case 0   ' 2D
                GroupBox_2D.Show()
                ComboBox_2D.Show()
                GroupBox_3D.Hide()
                ComboBox_3D.Hide()

            Case 1   ' 3D
                GroupBox_2D.Hide()
                ComboBox_2D.Hide()
                GroupBox_3D.Show()
                ComboBox_3D.Show()

        End Select

    End Sub


    ''' <summary>
    ''' Deletes the selected entry after confirmation, with separate handling for the only item, the
    ''' last item and an item in the middle of the list.
    ''' </summary>
    Private Sub Delete_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete_Button.Click

        Dim ans As Microsoft.VisualBasic.MsgBoxResult
        Dim currentIndex As Int32
        Dim currentItems As Int32

        currentIndex = sb_number.SelectedIndex
        currentItems = sb_number.Items.Count - 1

        ' The answer is asked for before the case is chosen, and Cancel leaves every case
        ' unchanged.
        ans = MsgBox("OK to delete selected boundary condition?", MsgBoxStyle.OkCancel, "Confirm Delete")

        ' Deleting the only item resets the whole form to the state Load leaves when nothing is
        ' stored.
        If sb_number.Items.Count <= 1 Then

            If ans = MsgBoxResult.Ok Then

                sb_number.Text = ""
                sb_number.Items.Clear()
                sb_number.Enabled = False
                model_type.Enabled = False

                data_table_2d_1.Clear()
                data_table_2d_2.Clear()

                DataGridView_2d_1.DataSource = data_table_2d_1
                DataGridView_2d_2.DataSource = data_table_2d_2

                data_table_3d_1.Clear()
                data_table_3d_2.Clear()

                DataGridView_3d_1.DataSource = data_table_3d_1
                DataGridView_3d_2.DataSource = data_table_3d_2

                sb.Clear()

                GroupBox.Enabled = False
                bcell_number.Enabled = False

                Delete_Button.Enabled = False
                Save_Button.Enabled = False

                ' Resetting both counters means the next Add creates id 1 and does not try to save
                ' a removed entry.
                index = 0
                previousIndex = 0

            End If

        Else

            ' The last item is the only case that gives its id back.
            If currentIndex = currentItems Then

                If ans = MsgBoxResult.Ok Then

                    sb_number.Items.RemoveAt(currentIndex)

                    ' Clearing previousIndex before changing the selection stops the handler from
                    ' saving the removed entry back into sb.
                    previousIndex = 0
                    sb_number.SelectedIndex = currentIndex - 1

                    ' An entry added but never saved is not in sb.
                    If currentIndex < sb.Count Then
                        sb.Remove(currentIndex + 1)
                    End If

                    ' Example: with ids 1 to 3, deleting 3 leaves index at 2, so the next Add
                    ' creates id 3 again.
                    index = index - 1

                End If
            Else

                ' An item in the middle keeps index as it is, so its id is not reused and the
                ' later entries keep their ids.
                If ans = MsgBoxResult.Ok Then

                    sb_number.Items.RemoveAt(currentIndex)

                    ' The combo item and the sb entry are removed at the same 0-based position (+1
                    ' for sb), so the two stay aligned.
                    sb.Remove(currentIndex + 1)
                    previousIndex = 0
                    sb_number.SelectedIndex = currentIndex

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies the 2D grids and the boundary cell text into the sb entry at saveIndex, first
    ''' creating the entry if it is missing or turning it into a 2D one if it was stored as 3D.
    ''' </summary>
    Private Sub sb_2d_save(ByVal saveIndex)

        ' for mutiple point boundary condition


        If saveIndex > sb.Count Then

            If indexAdded Then
                ' When Add fired this call, index already holds the new id, so the entry being
                ' saved is the one before it: with index at 3 and entry 3 unsaved, Add raises
                ' index to 4 and this appends id 3.
                sb.Add(New slipping_boundary_2D(index - 1, 0, Nothing, Nothing, Nothing, 0))
            Else
                sb.Add(New slipping_boundary_2D(index, 0, Nothing, Nothing, Nothing, 0))
            End If


        End If


        ' For an entry saved because of Add, the stored type is not checked, so it is not
        ' converted to 2D here.
        If indexAdded Then   ' For the new boundary condition

        Else    'For the existing boundary condition

            Dim id As Int32 = CType(sb(saveIndex), slipping_boundary).getID()
            Dim type As Int32 = CType(sb(saveIndex), slipping_boundary).getsbtype()
            Dim bcell_ID As Int32 = CType(sb(saveIndex), slipping_boundary).getBcellID()


            ' A 3D entry saved as 2D is removed and a new 2D entry with the same id and boundary
            ' cell is added at position saveIndex; its old surfaces, faces and apply_to are
            ' dropped.
            If Not type = 1 Then

                sb.Remove(saveIndex)
                sb.Add(New slipping_boundary_2D(id, bcell_ID, Nothing, Nothing, Nothing, 0), , saveIndex)

            End If

        End If

        Dim c, e, ed, i As Int32

        ' Val reads the leading number of the text and gives 0 when there is none, so an empty
        ' boundary cell is stored as 0.
        CType(sb(saveIndex), slipping_boundary).setBcellID(Val(bcell_number.Text))

        Dim select_BC_row_value As Object = Nothing

        ' get the value of selected row
        Dim selected_curve_list As New ArrayList

        ' RowCount - 2 stops before the grid's last row, the blank row kept for new input.
        For i = 0 To DataGridView_2d_1.RowCount - 2

            select_BC_row_value = DataGridView_2d_1.Rows(i)
            c = select_BC_row_value.cells.item(0).value

            ' Repeated curve numbers are stored only once, in the order they first appear.
            If Not selected_curve_list.Contains(c) Then
                selected_curve_list.Add(c)
            End If

        Next

        ' With no rows the bounds are 0 To -1, which makes an empty array, so the entry's curve
        ' list becomes empty and not Nothing.
        Dim curve_num As Int32() = New Int32(0 To selected_curve_list.Count - 1) {}
        For i = 0 To selected_curve_list.Count - 1
            curve_num(i) = selected_curve_list(i)
        Next

        CType(sb(saveIndex), slipping_boundary_2D).setCurve(curve_num)

        Dim selected_element_list As New ArrayList
        Dim selected_edge_list As New ArrayList

        ' Don't show the last row of the DataGridView in the list
        For i = 0 To DataGridView_2d_2.RowCount - 2

            ' Element and edge pairs are kept in order and are not deduplicated, so the two arrays
            ' always have the same length.
            select_BC_row_value = DataGridView_2d_2.Rows(i)
            e = select_BC_row_value.cells.item(0).value
            ed = select_BC_row_value.cells.item(1).value

            selected_element_list.Add(e)
            selected_edge_list.Add(ed)

        Next

        Dim elem_num As Int32() = New Int32(0 To selected_element_list.Count - 1) {}
        Dim edge_num As Int32() = New Int32(0 To selected_edge_list.Count - 1) {}

        For i = 0 To selected_element_list.Count - 1

            elem_num(i) = selected_element_list(i)
            edge_num(i) = selected_edge_list(i)

        Next

        CType(sb(saveIndex), slipping_boundary_2D).setElemID(elem_num)
        CType(sb(saveIndex), slipping_boundary_2D).setEdgeID(edge_num)


        ' apply_to only changes when an item of the box is actually selected; any other
        ' SelectedIndex keeps the stored value.
        Select Case ComboBox_2D.SelectedIndex

            Case 0

                CType(sb(saveIndex), slipping_boundary_2D).setApply_to(0)

            Case 1

                CType(sb(saveIndex), slipping_boundary_2D).setApply_to(1)

        End Select


    End Sub

    ''' <summary>
    ''' The 3D counterpart of sb_2d_save, with the same steps and id rules, using the surface and
    ''' element/face grids and converting 2D entries to 3D.
    ''' </summary>
    Private Sub sb_3d_save(ByVal saveIndex)

        ' get the value of selected row


        If saveIndex > sb.Count Then

            If indexAdded Then
                sb.Add(New slipping_boundary_3D(index - 1, 0, Nothing, Nothing, Nothing, 0))
            Else
                sb.Add(New slipping_boundary_3D(index, 0, Nothing, Nothing, Nothing, 0))
            End If


        End If


        If indexAdded Then   ' For the new boundary condition

        Else    'For the existing boundary condition

            Dim id As Int32 = CType(sb(saveIndex), slipping_boundary).getID()
            Dim type As Int32 = CType(sb(saveIndex), slipping_boundary).getsbtype()
            Dim bcell_ID As Int32 = CType(sb(saveIndex), slipping_boundary).getBcellID()


            If Not type = 2 Then

                sb.Remove(saveIndex)
                sb.Add(New slipping_boundary_3D(id, bcell_ID, Nothing, Nothing, Nothing, 0), , saveIndex)

            End If

        End If


        Dim c, e, ed, i As Int32

        CType(sb(saveIndex), slipping_boundary).setBcellID(Val(bcell_number.Text))

        Dim select_BC_row_value As Object = Nothing

        ' Get the value by surface
        Dim selected_surface_list As New ArrayList

        ' Surfaces are deduplicated the same way curves are; element and face pairs below are kept
        ' in order.
        For i = 0 To DataGridView_3d_1.RowCount - 2

            select_BC_row_value = DataGridView_3d_1.Rows(i)
            c = select_BC_row_value.cells.item(0).value

            If Not selected_surface_list.Contains(c) Then
                selected_surface_list.Add(c)
            End If

        Next

        Dim surface_num As Int32() = New Int32(0 To selected_surface_list.Count - 1) {}
        For i = 0 To selected_surface_list.Count - 1
            surface_num(i) = selected_surface_list(i)
        Next

        CType(sb(saveIndex), slipping_boundary_3D).setSurface(surface_num)

        Dim selected_element_list As New ArrayList
        Dim selected_face_list As New ArrayList

        For i = 0 To DataGridView_3d_2.RowCount - 2
            select_BC_row_value = DataGridView_3d_2.Rows(i)
            e = select_BC_row_value.cells.item(0).value
            ed = select_BC_row_value.cells.item(1).value

            selected_element_list.Add(e)
            selected_face_list.Add(ed)

        Next


        Dim elem_num As Int32() = New Int32(0 To selected_element_list.Count - 1) {}
        Dim face_num As Int32() = New Int32(0 To selected_face_list.Count - 1) {}

        For i = 0 To selected_element_list.Count - 1

            elem_num(i) = selected_element_list(i)
            face_num(i) = selected_face_list(i)

        Next

        CType(sb(saveIndex), slipping_boundary_3D).setElemID(elem_num)
        CType(sb(saveIndex), slipping_boundary_3D).setFaceID(face_num)

        Select Case ComboBox_3D.SelectedIndex

            Case 0
                CType(sb(saveIndex), slipping_boundary_3D).setApply_to(0)

            Case 1
                CType(sb(saveIndex), slipping_boundary_3D).setApply_to(1)

        End Select

    End Sub


    ''' <summary>
    ''' Curve mode shows the curve grid and element mode shows the element/edge grid; the hidden
    ''' grid keeps its rows and is still read when the entry is saved.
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
    ''' Same switch for the 3D grids, with surface mode in place of curve mode.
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
    ''' Lets the user select entities in FEMAP for the current dimension and apply-to mode, and
    ''' replaces the matching grid's rows with the selected ids.
    ''' </summary>
    Private Sub Pick_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pick_Button.Click
        On Error Resume Next

        Dim app As femap.model

        app = GetObject(, "femap.model")

        If Err.Number Then
            Exit Sub
        End If

        ' The form is hidden while FEMAP's selection dialog is open and is shown again at the end,
        ' including after a cancelled pick.
        Me.Hide()


        ' if the existing entities is empty

        Select Case model_type.SelectedIndex

            Case 0   ' 2D

                Select Case ComboBox_2D.SelectedIndex

                    Case 0  ' Curve

                        Dim set_curve As femap.Set
                        Dim rc As Int32

                        set_curve = app.feSet
                        ' True clears the set before the dialog opens, so the set holds only this
                        ' selection.
                        rc = set_curve.Select(femap.zDataType.FT_CURVE, True, "Please select curve to apply boundary conditions to")
                        ' A cancelled pick leaves the grid as it was.
                        If rc = femap.zReturnCode.FE_CANCEL Then Exit Select

                        ' display error message if selecting wrong dimension entity
                        If rc = femap.zReturnCode.FE_NOT_EXIST Then

                            MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                            app.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities of the selected type exist.")

                        End If

                        ' Also reached after the not-exist message, when the grid is cleared and
                        ' the loop adds no rows.
                        data_table_2d_1.Clear()

                        ' Next moves to each selected id in turn and returns false after the last
                        ' one, adding one row per curve.
                        Do While set_curve.Next

                            data_table_2d_1.Rows.Add(set_curve.CurrentID)

                        Loop

                        DataGridView_2d_1.DataSource = data_table_2d_1


                    Case 1  ' Element

                        Dim numElem As Int32
                        Dim elemIDs As Object = Nothing
                        Dim Faces As Object = Nothing
                        Dim i As Int32

                        ' Returns the number of picked faces and two parallel arrays, element ids
                        ' and face numbers, that become one grid row each; a count of 0 just
                        ' empties the grid.
                        app.feGetElementFaces("Please select element to apply boundary conditions to", 0, 0, 0, numElem, elemIDs, Faces)

                        data_table_2d_2.Clear()

                        For i = 0 To numElem - 1

                            data_table_2d_2.Rows.Add(elemIDs(i), Faces(i))

                        Next

                        DataGridView_2d_2.DataSource = data_table_2d_2


                End Select


            Case 1   ' 3D

                Select Case ComboBox_3D.SelectedIndex

                    Case 0  ' Surface

                        Dim set_surface As femap.Set
                        Dim rc As Int32

                        set_surface = app.feSet
                        rc = set_surface.Select(femap.zDataType.FT_SURFACE, True, "Please select surface to apply boundary conditions to")
                        ' Same cancel rule as for curves: the surface grid is left as it was.
                        If rc = femap.zReturnCode.FE_CANCEL Then Exit Select

                        ' display error message if selecting wrong dimension entity
                        If rc = femap.zReturnCode.FE_NOT_EXIST Then

                            MsgBox("No entities of the selected type exist", MsgBoxStyle.Critical, "Error")
                            app.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities of the selected type exist.")

                        End If


                        data_table_3d_1.Clear()

                        Do While set_surface.Next

                            data_table_3d_1.Rows.Add(set_surface.CurrentID)

                        Loop

                        DataGridView_3d_1.DataSource = data_table_3d_1

                    Case 1  ' Element

                        Dim numElem As Int32
                        Dim elemIDs As Object = Nothing
                        Dim Faces As Object = Nothing
                        Dim i As Int32


                        app.feGetElementFaces("Please select element to apply boundary conditions to", 0, 0, 0, numElem, elemIDs, Faces)

                        data_table_3d_2.Clear()

                        For i = 0 To numElem - 1

                            data_table_3d_2.Rows.Add(elemIDs(i), Faces(i))

                        Next

                        DataGridView_3d_2.DataSource = data_table_3d_2

                End Select

        End Select

        ' Runs on every path after the hide, so the form always comes back.
        Me.Show()

    End Sub

    ''' <summary>
    ''' Raised when a committed value breaks the table's rules, mainly an empty cell in a column
    ''' that disallows nulls.
    ''' </summary>
    Private Sub DataGridView_2d_1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_2d_1.DataError

        ' display the error message when user choose empty space
        MsgBox("Curve number must not be empty", MsgBoxStyle.Critical, "Error")

    End Sub

    Private Sub DataGridView_2d_1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_2d_1.CellEndEdit

        ' Clears the row error that a validation may have set, once editing of the cell is
        ' finished.
        DataGridView_2d_1.Rows(e.RowIndex).ErrorText = String.Empty

    End Sub

    Private Sub DataGridView_2d_1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_2d_1.EditingControlShowing
        ' The grid can reuse its editing control, so removing the handler before adding it keeps a
        ' single NumericValuesOnly call per key press.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_2d_2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_2d_2.DataError

        ' display the error message when user choose empty space
        MsgBox("Element or edge number must not be empty", MsgBoxStyle.Critical, "Error")

    End Sub

    Private Sub DataGridView_2d_2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_2d_2.CellEndEdit

        DataGridView_2d_2.Rows(e.RowIndex).ErrorText = String.Empty

    End Sub

    Private Sub DataGridView_2d_2_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_2d_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Rejects a non-numeric value and keeps the user in the cell; an empty value is let through
    ''' here and is caught by DataError through AllowDBNull.
    ''' </summary>
    Private Sub DataGridView_3d_1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_3d_1.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
            Exit Sub
        End If

        ' IsNumeric also accepts text such as signs or decimals that typing could not produce, for
        ' example pasted text.
        If Not IsNumeric(e.FormattedValue) Then

            DataGridView_3d_1.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub

        End If

    End Sub

    Private Sub DataGridView_3d_1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_3d_1.DataError

        ' display the error message when user choose empty space
        MsgBox("Surface number must not be empty", MsgBoxStyle.Critical, "Error")

    End Sub

    Private Sub DataGridView_3d_1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_3d_1.CellEndEdit

        DataGridView_3d_1.Rows(e.RowIndex).ErrorText = String.Empty

    End Sub

    Private Sub DataGridView_3d_1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_3d_1.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub DataGridView_3d_2_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_3d_2.CellValidating

        If String.IsNullOrEmpty(e.FormattedValue.ToString) Then
            Exit Sub
        End If

        If Not IsNumeric(e.FormattedValue) Then


            DataGridView_3d_2.Rows(e.RowIndex).ErrorText = "Please Enter a Number"
            MsgBox("Please Enter a Number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            Exit Sub

        End If

    End Sub

    Private Sub DataGridView_3d_2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_3d_2.DataError

        ' display the error message when user choose empty space
        MsgBox("Element or face number must not be empty", MsgBoxStyle.Critical, "Error")

    End Sub

    Private Sub DataGridView_3d_2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_3d_2.CellEndEdit

        DataGridView_3d_2.Rows(e.RowIndex).ErrorText = String.Empty

    End Sub

    Private Sub DataGridView_3d_2_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView_3d_2.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    ''' <summary>
    ''' Filters key presses in every grid's editing box so that only digits and Backspace reach it.
    ''' </summary>
    Private Sub NumericValuesOnly(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        Select Case Asc(e.KeyChar)

            ' 8 is Backspace and 48 to 57 are the characters 0 to 9; every other key, including
            ' minus and the decimal point, is marked handled and dropped.
            Case 8, 48 To 57


            Case Else

                e.Handled = True

        End Select

    End Sub

End Class
