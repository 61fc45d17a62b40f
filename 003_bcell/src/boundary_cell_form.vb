' Edits the boundary cell tables kept in the user data of the running FEMAP model. On load the
' form reads a header record holding the table count and the last issued table id, then one record
' per table, into a 1-based Collection whose positions match the combo box positions plus one. The
' grid shows one table at a time. Its rows are copied back into the collection when another table
' is selected, when Save is pressed and when OK is pressed. OK then rewrites the header and every
' table record in the field order the load expects and closes the form; Cancel closes without
' writing.
Imports System.Globalization

Imports femap

Public Class boundary_cell_form

    ''' <summary>
    ''' Holds one bcell_table object per table, in combo box order; Collection indexes start at 1,
    ''' so combo index 2 maps to Item(3).
    ''' </summary>
    Dim bcell_table As New Collection
    ''' <summary>
    ''' Highest table id issued so far; it is stored in the header record and Add increments it, and
    ''' zero means no tables exist.
    ''' </summary>
    Dim table_index As Integer = 0
    ''' <summary>
    ''' 1-based position of the table currently selected in the combo box.
    ''' </summary>
    Dim table_selectedIndex As Integer
    ''' <summary>
    ''' 1-based position of the table whose rows the grid is showing, so they can be saved before
    ''' the grid is rebound; zero means there is nothing to save.
    ''' </summary>
    Dim table_previousIndex As Integer = 0
    ''' <summary>
    ''' True between Add issuing a new id and the matching empty entry being appended to the
    ''' collection.
    ''' </summary>
    Dim table_indexAdded As Boolean = False

    ''' <summary>
    ''' Grid table cleared and rebound by the path that deletes the only table.
    ''' </summary>
    Dim data_table As New DataTable

    ''' <summary>
    ''' Loads the stored tables. Both header integers are read before the status check; when the
    ''' title is missing or the count is not positive, the controls are disabled and table_index
    ''' resets to 0 so the first Add issues id 1.
    ''' </summary>
    Private Sub bcell_table_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'deal with en-us culture 
        Dim enCulture As New CultureInfo("en-US")
        ' Sets en-US as the default culture for the application's threads, so culture-dependent
        ' conversions follow the same rules on every machine.
        System.Globalization.CultureInfo.DefaultThreadCurrentCulture = enCulture
        System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = enCulture

        Dim app As femap.model
        Dim UD As femap.UserData
        On Error Resume Next

        Dim ret1 As Integer ' Declare variables.
        ' Attaches to the FEMAP instance already running; with On Error Resume Next a failure only
        ' sets Err, checked next, and the form then stays without loaded tables.
        app = GetObject(, "femap.model") ' Get active object.

        If Err.Number <> 0 Then Exit Sub ' Make sure no error.

        UD = app.feUserData

        Dim n_table, i As Integer

        ' The sets are read only when this returns FE_OK and the header holds a positive count.
        ret1 = UD.GetTitle("boundary_cell_table")

        ' Get first integer and title back.
        UD.ReadLong(n_table) ' Get first integer.
        ' The second header integer restores the last issued id, so ids added in this session
        ' continue after it; e.g. a stored 5 makes the next Add issue 6.
        UD.ReadLong(table_index)
        UD.Truncate(0) ' Truncate to get rid of junk at end.


        If ret1 = zReturnCode.FE_OK And n_table > 0 Then

            For i = 1 To n_table

                ' Each table record is stored under the header title with its 1-based position
                ' appended, e.g. boundary_cell_table_3.
                ret1 = UD.GetTitle("boundary_cell_table_" & i)
                ' Get 1st integer & title back.
                Dim table_id, temp As Integer
                Dim reversestr As String
                ' Define variables.

                reversestr = "NO"
                ' Field order is id, reverse flag string, row count, then five arrays of that
                ' count; Table_OK_Button_Click writes in the same order, and the two must stay in
                ' step.
                UD.ReadLong(table_id)
                UD.ReadString(reversestr)

                ' The checkbox is set here for any table flagged YES, but the selection handler
                ' fired below resets it from the selected table.
                If reversestr = "YES" Then
                    CheckBox1.Checked = True
                End If

                Dim Cell As Object = Nothing
                Dim Node1 As Object = Nothing
                Dim Node2 As Object = Nothing
                Dim Node3 As Object = Nothing
                Dim Node4 As Object = Nothing

                UD.ReadLong(temp)
                UD.ReadLongArray(temp, Cell)
                UD.ReadLongArray(temp, Node1)
                UD.ReadLongArray(temp, Node2)
                UD.ReadLongArray(temp, Node3)
                UD.ReadLongArray(temp, Node4)

                ' The collection entry is appended before its id enters the combo box, so the
                ' selection change fired for the last table finds its entry already present.
                bcell_table.Add(New bcell_table(table_id, reversestr, Cell, Node1, Node2, Node3, Node4))
                table_number.Items.Add(table_id)
                ' Selecting the last id fires table_number_SelectedIndexChanged, which fills the
                ' grid; table_previousIndex is still 0 at this point, so nothing is saved first.
                If i = n_table Then table_number.SelectedItem = table_id

                UD.Truncate(0)

            Next

        Else

            table_number.Enabled = False
            GroupBox_table.Enabled = False
            Table_Delete_Button.Enabled = False
            Table_Save_Button.Enabled = False
            table_index = 0

        End If


    End Sub


    ''' <summary>
    ''' Saves the grid's pending edits, then rewrites the header and one record per table, numbering
    ''' records 1 to Count by collection position rather than by id, and closes the form.
    ''' </summary>
    Private Sub Table_OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Table_OK_Button.Click
        Dim app As femap.model
        Dim UD As femap.UserData

        On Error Resume Next

        Dim ret1 ' Declare variables.
        app = GetObject(, "femap.model") ' Get active object.

        If Err.Number <> 0 Then
            MsgBox("The FEMAP model could not be reached; the boundary cell tables were not saved.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If
        ' Make sure no error.

        If table_index <> 0 Then
            ' Copies the grid into the selected table first so edits not yet saved are written
            ' too; a table_index of 0 means the grid holds no table.
            Call bcell_table_save(table_number.SelectedIndex + 1)
        End If

        UD = app.feUserData

        'Write all bcell_table

        Dim i, id, ret3 As Integer
        Dim reverse As String

        ' Write bcell set
        ret1 = UD.WriteLong(bcell_table.Count()) ' Next integer.
        ' The header holds the table count followed by the last issued id, matching the two
        ' ReadLong calls in the load handler.
        ret1 = UD.WriteLong(table_index)
        ret3 = UD.PutTitle("boundary_cell_table") ' Put title & 1st integer.
        ret1 = UD.Truncate(0) ' Truncate to get rid of junk at end.


        reverse = "NO"
        For i = 1 To bcell_table.Count()

            id = CType(bcell_table.Item(i), bcell_table).getID
            reverse = CType(bcell_table.Item(i), bcell_table).getReverse
            ret1 = UD.WriteLong(id)
            ret1 = UD.WriteString(reverse)

            Dim Cell, Node1, Node2, Node3, Node4 As Integer()

            Cell = CType(bcell_table.Item(i), bcell_table).getCell
            Node1 = CType(bcell_table.Item(i), bcell_table).getNode1
            Node2 = CType(bcell_table.Item(i), bcell_table).getNode2
            Node3 = CType(bcell_table.Item(i), bcell_table).getNode3
            Node4 = CType(bcell_table.Item(i), bcell_table).getNode4

            ' The Cell length is written once and used for all five arrays, so the node arrays are
            ' expected to have the same length as Cell.
            ret1 = UD.WriteLong(Cell.Length())
            ret1 = UD.WriteLongArray(Cell.Length(), Cell)
            ret1 = UD.WriteLongArray(Cell.Length(), Node1)
            ret1 = UD.WriteLongArray(Cell.Length(), Node2)
            ret1 = UD.WriteLongArray(Cell.Length(), Node3)
            ret1 = UD.WriteLongArray(Cell.Length(), Node4)

            ' Record titles follow collection positions; after a delete the remaining tables are
            ' renumbered from 1, which is what the load loop expects.
            ret3 = UD.PutTitle("boundary_cell_table_" & i) ' Put title & 1st integer.
            ret1 = UD.Truncate(0) ' Truncate to get rid of junk at end.


        Next

        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without writing, so changes made since load are discarded.
    ''' </summary>
    Private Sub Table_Cancal_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Table_Cancal_Button.Click

        Me.Close()

    End Sub


    ''' <summary>
    ''' Shows the newly selected table in the grid. The grid's current rows are saved into the
    ''' previously shown table first, and only then is a new DataTable bound, since saving after
    ''' rebinding would copy the new table's rows.
    ''' </summary>
    Private Sub table_number_SelectedIndexChanged(sender As Object, e As EventArgs) Handles table_number.SelectedIndexChanged

        ' Nothing is selected, for instance while the selected item is being removed; without this
        ' return, Item(0) would be read from the 1-based collection.
        If table_number.SelectedIndex < 0 Then Exit Sub
        table_selectedIndex = table_number.SelectedIndex + 1

        ' If there is a boundary cell set been selected, change the data of datagridview


        If table_previousIndex > 0 Then
            Call bcell_table_save(table_previousIndex)
        End If

        ' After Add, the new id is selected before it has an entry; an empty entry with reverse
        ' flag NO is appended so that Item(table_selectedIndex) below exists.
        If table_number.SelectedItem = table_index And table_indexAdded = True Then
            bcell_table.Add(New bcell_table(table_index, "NO", Nothing, Nothing, Nothing, Nothing, Nothing))
            table_indexAdded = False
        End If

        If CType(bcell_table.Item(table_selectedIndex), bcell_table).getReverse() = "YES" Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        Dim Cell() As Integer = CType(bcell_table.Item(table_selectedIndex), bcell_table).getCell()
        Dim Node1() As Integer = CType(bcell_table.Item(table_selectedIndex), bcell_table).getNode1()
        Dim Node2() As Integer = CType(bcell_table.Item(table_selectedIndex), bcell_table).getNode2()
        Dim Node3() As Integer = CType(bcell_table.Item(table_selectedIndex), bcell_table).getNode3()
        Dim Node4() As Integer = CType(bcell_table.Item(table_selectedIndex), bcell_table).getNode4()

        ' A fresh untyped DataTable is built on each selection; its columns hold strings, which
        ' bcell_table_save converts back to Integer.
        Dim data_table As New DataTable()

        data_table.Columns.Add("Cell #")
        data_table.Columns.Add("Node 1")
        data_table.Columns.Add("Node 2")
        data_table.Columns.Add("Node 3")
        data_table.Columns.Add("Node 4")


        ' A new table has no arrays, so it is shown with no rows.
        If Cell Is Nothing Then
            'nothing
        Else
            data_table.Clear()

            For i = 0 To Cell.Length - 1

                ' Rows are built position by position from the five parallel arrays; row i is
                ' Cell(i) with its four nodes.
                data_table.Rows.Add(Cell(i), Node1(i), Node2(i), Node3(i), Node4(i))

            Next


        End If

        ' Records which table the grid now shows, so the next selection change saves into it.
        table_previousIndex = table_selectedIndex

        DataGridView.DataSource = data_table


        'format the data gridview table
        DataGridView.RowHeadersWidth = 30
        DataGridView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DataGridView.Columns(0).Width = 40
        DataGridView.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Disallowing DBNull makes a committed row with an empty cell raise
        ' DataGridView_DataError.
        data_table.Columns(0).AllowDBNull = False

        DataGridView.Columns(1).Width = 75
        DataGridView.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table.Columns(1).AllowDBNull = False

        DataGridView.Columns(2).Width = 75
        DataGridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table.Columns(2).AllowDBNull = False

        DataGridView.Columns(3).Width = 75
        DataGridView.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table.Columns(3).AllowDBNull = False

        DataGridView.Columns(4).Width = 75
        DataGridView.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table.Columns(4).AllowDBNull = False

    End Sub

    ''' <summary>
    ''' Issues the next id, re-enabling the controls when no table existed, and selects it; the
    ''' selection handler then saves the previous table and appends an empty entry for the new id.
    ''' </summary>
    Private Sub Table_Add_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Table_Add_Button.Click

        If GroupBox_table.Enabled = False Then

            table_number.Enabled = True
            GroupBox_table.Enabled = True
            Table_Delete_Button.Enabled = True
            Table_Save_Button.Enabled = True

        End If

        ' With ids 1 to 3 existing, for example, table_index becomes 4 and 4 is added to the combo
        ' box.
        table_index += 1
        table_indexAdded = True
        table_number.Items.Add(table_index)
        table_number.SelectedItem = table_index

        Table_Save_Button.Enabled = True

    End Sub

    Private Sub Table_Save_Button_Click(sender As Object, e As EventArgs) Handles Table_Save_Button.Click

        ' Copies the grid into the selected table's collection entry only; nothing is written to
        ' the model until OK.
        Call bcell_table_save(table_selectedIndex)

    End Sub

    ''' <summary>
    ''' Removes the selected table after confirmation, in three cases: it is the only table, the
    ''' last one in the list, or one before the end.
    ''' </summary>
    Private Sub Table_Delete_Button_Click(sender As Object, e As EventArgs) Handles Table_Delete_Button.Click

        Dim message, title As String
        Dim selectedindex As Integer
        Dim style As MsgBoxStyle
        Dim response As MsgBoxResult

        selectedindex = table_number.SelectedIndex
        message = "OK to delete selected boundary cell table?"
        title = "Confirm Delete"
        style = MsgBoxStyle.OkCancel

        'Msgbox(doen't allow to user to intercat with other softwares, but the user has to choose OK or Cancel)
        If table_number.Items.Count <= 1 Then

            response = MsgBox(message, style, title)

            If response = MsgBoxResult.Ok Then

                ' Deleting the only table clears everything and resets table_index and
                ' table_previousIndex to 0, so the next Add issues id 1 and saves nothing first.
                table_number.Text = ""

                table_number.Items.Clear()
                table_number.Enabled = False

                data_table.Clear()
                DataGridView.DataSource = data_table

                GroupBox_table.Enabled = False
                Table_Delete_Button.Enabled = False
                Table_Save_Button.Enabled = False

                table_index = 0
                table_previousIndex = 0
                bcell_table.Clear()

            End If

        ElseIf selectedindex = table_number.Items.Count - 1 Then

            response = MsgBox(message, style, title)

            If response = MsgBoxResult.Ok Then

                table_number.Items.RemoveAt(selectedindex)
                ' Zeroing table_previousIndex before changing the selection stops the handler from
                ' saving the deleted table's grid rows into the table that becomes selected.
                table_previousIndex = 0
                ' Selecting the previous item shows it while the deleted entry is still in the
                ' collection; that entry sits after the selected one, so the position read is
                ' unaffected.
                table_number.SelectedIndex = selectedindex - 1
                bcell_table.Remove(selectedindex + 1)

                ' Only deleting the last table lowers table_index, so its id is reused by the next
                ' Add; e.g. deleting id 3 of ids 1 to 3 makes the next Add issue 3 again.
                table_index -= 1

            End If

        Else

            response = MsgBox(message, style, title)

            If response = MsgBoxResult.Ok Then

                table_number.Items.RemoveAt(selectedindex)

                ' The collection entry is removed before the new selection, so the same combo
                ' index now points to the following table in both lists; e.g. deleting position 2
                ' of 3 selects the former position 3 as Item(2).
                bcell_table.Remove(selectedindex + 1)

                table_previousIndex = 0
                table_number.SelectedIndex = selectedindex

            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies the grid rows and the checkbox state into the collection entry at the 1-based
    ''' saveIndex, replacing its five arrays.
    ''' </summary>
    Private Sub bcell_table_save(ByVal saveIndex)

        ' When saveIndex is beyond the collection, a placeholder entry is appended; its id is
        ' table_index - 1 while a new id is pending, since table_index already counts that pending
        ' id.
        If saveIndex > bcell_table.Count Then
            If table_indexAdded = True Then
                bcell_table.Add(New bcell_table(table_index - 1, "NO", Nothing, Nothing, Nothing, Nothing, Nothing))
            Else
                bcell_table.Add(New bcell_table(table_index, "NO", Nothing, Nothing, Nothing, Nothing, Nothing))
            End If
        End If


        ' The flag is kept as the strings YES and NO, the same values the load handler compares
        ' against.
        If CheckBox1.CheckState = CheckState.Checked Then
            CType(bcell_table.Item(saveIndex), bcell_table).setReverse("YES")
        Else
            CType(bcell_table.Item(saveIndex), bcell_table).setReverse("NO")
        End If

        Dim Cell, Node1, Node2, Node3, Node4 As Integer()

        Dim Row_Dgv As Object = Nothing

        Dim Cell_tem As New ArrayList
        Dim Node1_tem As New ArrayList
        Dim Node2_tem As New ArrayList
        Dim Node3_tem As New ArrayList
        Dim Node4_tem As New ArrayList

        ' The last grid row is skipped as the new-row line; e.g. three data rows plus the new row
        ' give RowCount 4, and i runs from 0 to 2.
        For i = 0 To DataGridView.RowCount - 2

            Row_Dgv = DataGridView.Rows(i)

            ' Row_Dgv is Object, so cells are read late-bound and their string values are
            ' converted to Integer on assignment.
            Dim Cell_tem_value As Integer = Row_Dgv.cells.item(0).value
            Dim Node1_tem_value As Integer = Row_Dgv.cells.item(1).value
            Dim Node2_tem_value As Integer = Row_Dgv.cells.item(2).value
            Dim Node3_tem_value As Integer = Row_Dgv.cells.item(3).value
            Dim Node4_tem_value As Integer = Row_Dgv.cells.item(4).value

            Cell_tem.Add(Cell_tem_value)
            Node1_tem.Add(Node1_tem_value)
            Node2_tem.Add(Node2_tem_value)
            Node3_tem.Add(Node3_tem_value)
            Node4_tem.Add(Node4_tem_value)


        Next

        ' Arrays are sized to the row count; with no rows, ReDim to -1 gives empty arrays, so a
        ' table saved with no rows stores length 0.
        ReDim Cell(Cell_tem.Count - 1)
        ReDim Node1(Cell_tem.Count - 1)
        ReDim Node2(Cell_tem.Count - 1)
        ReDim Node3(Cell_tem.Count - 1)
        ReDim Node4(Cell_tem.Count - 1)


        For i = 0 To Cell.Count - 1

            Cell(i) = Cell_tem(i)
            Node1(i) = Node1_tem(i)
            Node2(i) = Node2_tem(i)
            Node3(i) = Node3_tem(i)
            Node4(i) = Node4_tem(i)

        Next


        ' The new arrays replace the entry's arrays; the id is left unchanged.
        CType(bcell_table.Item(saveIndex), bcell_table).setCell(Cell)
        CType(bcell_table.Item(saveIndex), bcell_table).setNode1(Node1)
        CType(bcell_table.Item(saveIndex), bcell_table).setNode2(Node2)
        CType(bcell_table.Item(saveIndex), bcell_table).setNode3(Node3)
        CType(bcell_table.Item(saveIndex), bcell_table).setNode4(Node4)

    End Sub


    ''' <summary>
    ''' Checks an edited cell before it is committed: every column must be non-empty and numeric,
    ''' and Cell # must also lie between 1 and 99999999. Setting e.Cancel keeps the focus in the
    ''' cell until the value passes.
    ''' </summary>
    Private Sub DataGridView_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView.CellValidating


        ' Columns are told apart by name, which the grid takes from the DataTable column names set
        ' in the selection handler.
        Dim headerText As String = Me.DataGridView.Columns(e.ColumnIndex).Name()

        ' An empty cell of the new-row line is not checked here; DataError refuses it in a typed row.
        If Me.DataGridView.Rows(e.RowIndex).IsNewRow AndAlso String.IsNullOrEmpty(e.FormattedValue.ToString()) Then Exit Sub

        If headerText = "Cell #" Then
            ' Confirm that the cell is not empty. 
            If (String.IsNullOrEmpty(e.FormattedValue.ToString())) Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Cell # must not be empty"
                MsgBox("Cell # must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf IsNumeric(e.FormattedValue) = False Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Please enter a number"
                MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf Val(e.FormattedValue) < 1 Or _
                Val(e.FormattedValue) > 99999999 Then
                ' Val reads the leading number of the text, so a value such as 0 or 100000000 is
                ' refused here.
                MsgBox("Specified value " & e.FormattedValue & " is not within allowable range ( 1 to 99999999 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If

        ElseIf headerText = "Node 1" Then
            ' Confirm that the cell is not empty. 
            If (String.IsNullOrEmpty(e.FormattedValue.ToString())) Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Node 1 must not be empty"
                MsgBox("Node 1 must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf IsNumeric(e.FormattedValue) = False Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Please enter a number"
                MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If


        ElseIf headerText = "Node 2" Then
            ' Confirm that the cell is not empty. 
            If (String.IsNullOrEmpty(e.FormattedValue.ToString())) Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Node 2 must not be empty"
                MsgBox("Node 2 must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf IsNumeric(e.FormattedValue) = False Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Please enter a number"
                MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If

        ElseIf headerText = "Node 3" Then
            ' Confirm that the cell is not empty. 
            If (String.IsNullOrEmpty(e.FormattedValue.ToString())) Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Node 3 must not be empty"
                MsgBox("Node 3 must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf IsNumeric(e.FormattedValue) = False Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Please enter a number"
                MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If

        ElseIf headerText = "Node 4" Then
            ' Confirm that the cell is not empty. 
            If (String.IsNullOrEmpty(e.FormattedValue.ToString())) Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Node 4 must not be empty"
                MsgBox("Node 4 must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf IsNumeric(e.FormattedValue) = False Then
                Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                        "Please enter a number"
                MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If

        End If


    End Sub


    ''' <summary>
    ''' Clears the row error set by validation once editing ends, including when the edit is
    ''' abandoned.
    ''' </summary>
    Private Sub DataGridView_CellEndEdit(sender As Object, _
        e As DataGridViewCellEventArgs) Handles DataGridView.CellEndEdit

        ' Clear the row error in case the user presses ESC.   
        Me.DataGridView.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub DataGridView_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView.EditingControlShowing

        ' The grid reuses its editing control, so the handler is removed before being added, which
        ' keeps it attached only once.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly


    End Sub

    ''' <summary>
    ''' Filters keystrokes in the editing control: backspace (8) and period (46) fall into empty
    ''' cases and are accepted, digits 48 to 57 match no case and are accepted, and every other
    ''' character is marked handled and dropped.
    ''' </summary>
    Private Sub NumericValuesOnly(sender As Object, e As KeyPressEventArgs)

        ' Allow only backspace, number characters, and the "." 
        Select Case Asc(e.KeyChar)
            ' Allow from 0 to 9. 
            Case 8
            Case 46
            Case Is < 48
                e.Handled = True
            Case Is > 57
                e.Handled = True
        End Select
    End Sub

    Private Sub DataGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView.DataError
        If IsDBNull(DataGridView.Rows(e.RowIndex).Cells(0).Value) Then
            ' Set Error Message
            Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                   "Cell # must not be empty"
            MsgBox("Cell # in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            Me.DataGridView.CurrentCell = Me.DataGridView.Item(0, e.RowIndex)
            Me.DataGridView.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView.Rows(e.RowIndex).Cells(1).Value) Then
            Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                   "Node 1 must not be empty"
            MsgBox("Node 1 in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            Me.DataGridView.CurrentCell = Me.DataGridView.Item(1, e.RowIndex)
            Me.DataGridView.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView.Rows(e.RowIndex).Cells(2).Value) Then
            Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                   "Node 2 must not be empty"
            MsgBox("Node 2 in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            Me.DataGridView.CurrentCell = Me.DataGridView.Item(2, e.RowIndex)
            Me.DataGridView.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView.Rows(e.RowIndex).Cells(3).Value) Then
            Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                   "Node 3 must not be empty"
            MsgBox("Node 3 in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            Me.DataGridView.CurrentCell = Me.DataGridView.Item(3, e.RowIndex)
            Me.DataGridView.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView.Rows(e.RowIndex).Cells(4).Value) Then
            Me.DataGridView.Rows(e.RowIndex).ErrorText = _
                   "Node 4 must not be empty"
            MsgBox("Node 4 in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            Me.DataGridView.CurrentCell = Me.DataGridView.Item(4, e.RowIndex)
            Me.DataGridView.BeginEdit(True)
            e.Cancel = True
        End If
    End Sub
End Class
