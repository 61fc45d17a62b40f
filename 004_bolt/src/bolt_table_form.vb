' Edits a list of bolt loading sequence tables and keeps them in the user data of a running Femap
' model. Loading reads a "bolt_table" header (table count, last used id) and then one
' "bolt_table_i" record per table (id, type, time, three parallel arrays), filling both the
' bolt_table collection and the table_number combobox in the same order. Combobox position k
' always maps to collection position k+1. Changing the selection first saves the grid and fields
' into the previously shown table through bolt_table_save, then shows the new one. OK writes
' everything back in the layout the load reads; Cancel closes without writing.
Imports System.ComponentModel
Imports System.Globalization

Public Class bolt_table_form
    ''' <summary>
    ''' 1-based Collection of bolt_table objects, kept in step with the items of table_number so
    ''' that index arithmetic between the two holds.
    ''' </summary>
    Private bolt_table As New Collection
    ''' <summary>
    ''' Highest id handed out so far; Add increments it, deleting the last entry lowers it, and it
    ''' is stored as the second value of the header record. Zero means no tables exist.
    ''' </summary>
    Private table_index As Integer = 0
    ''' <summary>
    ''' 1-based collection position of the table now on screen, used by the Save button.
    ''' </summary>
    Private table_selectedIndex As Integer
    ''' <summary>
    ''' 1-based position whose edits must be written back before another table is displayed; zero
    ''' skips that save, which delete relies on.
    ''' </summary>
    Private table_previousIndex As Integer = 0
    ''' <summary>
    ''' Set by Add until the selection handler creates the collection entry for the new id, so that
    ''' entry is made exactly once.
    ''' </summary>
    Private table_indexAdded As Boolean = False
    ''' <summary>
    ''' Empty table bound to the grid after the last table is deleted, so the grid shows no rows.
    ''' </summary>
    Private data_table As New DataTable()

    Private Sub bolt_table_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim myFemap As femap.model
        Dim i As Integer
        Dim culture As New CultureInfo("en-US")
        Dim result As Integer
        Dim tmp_collection_num As Integer
        Dim tmp_array_num As Integer
        Dim tmp_id As Integer
        Dim tmp_bolt_type As Integer
        Dim tmp_bolt_table_time As Double

        ' Setup for correct decimal delimiter
        CultureInfo.DefaultThreadCurrentCulture = culture
        CultureInfo.DefaultThreadCurrentUICulture = culture

        ' From here on every failing statement is skipped silently; only Err.Number after
        ' GetObject is checked.
        On Error Resume Next

        ' Check for Femap connection
        myFemap = GetObject(Nothing, "femap.model")
        If Err.Number <> 0 Then
            Exit Sub
        End If

        ' Load data from memory
        With myFemap.feUserData
            ' Read entry from memory and get counts
            result = .GetTitle(("bolt_table"))
            ' Count first, then last used id, as Table_OK_Button_Click writes them.
            .ReadLong(tmp_collection_num)
            ' Reads straight into the field, so Add continues numbering after the highest stored
            ' id.
            .ReadLong(table_index)
            ' Clears the buffer so the reads for the next title start from an empty buffer.
            .Truncate(0)

            ' With no stored entry or zero tables, every
            ' editing control stays disabled until Add.
            If result = femap.zReturnCode.FE_OK And tmp_collection_num > 0 Then
                For i = 1 To tmp_collection_num
                    ' Read entries from memory into temporary variables
                    result = .GetTitle(("bolt_table_" & i))
                    .ReadLong(tmp_id)
                    .ReadLong(tmp_bolt_type)
                    .ReadDouble(tmp_bolt_table_time)

                    ' A variable declared inside a loop keeps its value across iterations in VB,
                    ' so each array holder is reset to Nothing before the reads fill it.
                    Dim tmp_sequence As Object
                    tmp_sequence = Nothing
                    Dim tmp_bolt_number As Object
                    tmp_bolt_number = Nothing
                    Dim tmp_bolt_factor As Object
                    tmp_bolt_factor = Nothing

                    ' One length is stored per table and used for all three arrays, so they must
                    ' always be the same length.
                    .ReadLong(tmp_array_num)
                    .ReadLongArray(tmp_array_num, tmp_sequence)
                    .ReadLongArray(tmp_array_num, tmp_bolt_number)
                    .ReadDoubleArray(tmp_array_num, tmp_bolt_factor)

                    ' Add data to bolt_table collection
                    bolt_table.Add(New bolt_table(
                                    tmp_id,
                                    tmp_bolt_type,
                                    tmp_bolt_table_time,
                                    tmp_sequence,
                                    tmp_bolt_number,
                                    tmp_bolt_factor
                                    ))

                    ' Add data to Combobox
                    table_number.Items.Add(tmp_id)

                    ' Select last item in combobox
                    If i = tmp_collection_num Then
                        ' Only this final selection raises SelectedIndexChanged; with
                        ' table_previousIndex still 0 nothing is saved and the last table is
                        ' shown.
                        table_number.SelectedItem = tmp_id
                    End If

                    .Truncate(0)

                Next i
            Else
                ' Fields stay disabled until Add enables them; table_index 0 makes the first new
                ' id 1.
                table_number.Enabled = False
                table_time.Enabled = False
                GroupBox1.Enabled = False
                GroupBox_table.Enabled = False
                Table_Delete_Button.Enabled = False
                Table_Save_Button.Enabled = False
                table_index = 0
            End If
        End With
    End Sub

    Private Sub Table_OK_Button_Click(sender As Object, e As EventArgs) Handles Table_OK_Button.Click
        Dim myFemap As femap.model
        Dim i As Integer
        Dim result As Integer
        Dim tmp_ID As Integer
        Dim tmp_bolt_type As Integer
        Dim tmp_bolt_table_time As Double
        Dim tmp_sequence As Integer()
        Dim tmp_bolt_number As Integer()
        Dim tmp_bolt_factor As Double()

        On Error Resume Next

        ' Check for Femap connection
        myFemap = GetObject(Nothing, "femap.model")
        ' Without Femap the form closes and edits are lost, because the collection lives only in
        ' this form.
        If Err.Number <> 0 Then
            MsgBox("No connection to Femap. Bolt loading sequence tables could not be stored.", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If

        ' Save current table
        If table_index <> 0 Then
            ' SelectedIndex + 1 turns the combobox position into the collection position, so grid
            ' edits not yet saved are included.
            bolt_table_save(table_number.SelectedIndex + 1)
        End If

        With myFemap.feUserData

            ' Write data to memory
            .WriteLong(bolt_table.Count)
            .WriteLong(table_index)
            ' PutTitle stores the buffer under the title, and Truncate empties it before the next
            ' record is built.
            result = .PutTitle("bolt_table")
            .Truncate(0)

            tmp_bolt_type = 0
            tmp_bolt_table_time = 0.0

            ' For each table entry
            For i = 1 To bolt_table.Count

                ' Get data from bolt_table collection
                tmp_ID = CType(bolt_table.Item(i), bolt_table).getID
                tmp_bolt_type = CType(bolt_table.Item(i), bolt_table).getBoltType
                tmp_bolt_table_time = CType(bolt_table.Item(i), bolt_table).getBoltTableTime

                .WriteLong(tmp_ID)
                .WriteLong(tmp_bolt_type)
                .WriteDouble(tmp_bolt_table_time)

                tmp_sequence = CType(bolt_table.Item(i), bolt_table).getSequence
                tmp_bolt_number = CType(bolt_table.Item(i), bolt_table).getBoltNumber
                tmp_bolt_factor = CType(bolt_table.Item(i), bolt_table).getBoltFactor

                ' The sequence length is written once and reused for the other two arrays,
                ' matching the single ReadLong before the three array reads.
                .WriteLong(tmp_sequence.Length)
                .WriteLongArray(tmp_sequence.Length, tmp_sequence)
                .WriteLongArray(tmp_sequence.Length, tmp_bolt_number)
                .WriteDoubleArray(tmp_sequence.Length, tmp_bolt_factor)

                result = .PutTitle("bolt_table_" & i)
                .Truncate(0)

            Next i

        End With

        ' Err.Number reflects any error raised since On Error Resume Next, including ones inside
        ' the loop; on error the form stays open.
        If Err.Number <> 0 Then
            MsgBox("Bolt loading sequence tables could not be stored in Femap.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        Me.Close()

    End Sub

    ' Closing validates only the box being left (Mono's Close would validate every box, hidden ones too).
    Public Overrides Function ValidateChildren() As Boolean
        ' The Validating handlers for table_time and the grid cells still run when focus leaves
        ' those controls.
        Return True
    End Function

    ''' <summary>
    ''' Closing without OK discards every change, since only Table_OK_Button_Click writes to Femap.
    ''' </summary>
    Private Sub Table_Cancal_Button_Click(sender As Object, e As EventArgs) Handles Table_Cancal_Button.Click
        ' Close form
        Me.Close()
    End Sub

    Private Sub table_number_SelectedIndexChanged(sender As Object, e As EventArgs) Handles table_number.SelectedIndexChanged
        Dim tmp_idnx As Integer
        Dim tmp_sequence As Integer()
        Dim tmp_bolt_number As Integer()
        Dim tmp_bolt_factor As Double()

        ' Clearing or removing items can leave no selection (-1); there is nothing to show then.
        If table_number.SelectedIndex < 0 Then Exit Sub
        table_selectedIndex = table_number.SelectedIndex + 1

        ' Save previous table
        If table_previousIndex > 0 Then bolt_table_save(table_previousIndex)

        ' A newly added id gets its default entry (type 0, time 0, no arrays) appended after the
        ' save above. Example: ids 1 and 2 exist, Add makes id 3 at combobox index 2, and the
        ' collection grows to three so position 3 exists for the display below.
        If table_number.SelectedItem = table_index And table_indexAdded Then
            bolt_table.Add(New bolt_table(table_index, 0, 0.0, Nothing, Nothing, Nothing))
            table_indexAdded = False
        End If

        ' Display data from selected table
        If CType(bolt_table.Item(table_selectedIndex), bolt_table).getBoltType = 0 Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        table_time.Text = CType(bolt_table.Item(table_selectedIndex), bolt_table).getBoltTableTime
        tmp_sequence = CType(bolt_table.Item(table_selectedIndex), bolt_table).getSequence
        tmp_bolt_number = CType(bolt_table.Item(table_selectedIndex), bolt_table).getBoltNumber
        tmp_bolt_factor = CType(bolt_table.Item(table_selectedIndex), bolt_table).getBoltFactor

        ' Display data in DataGridview
        Dim tmp_data_table As New DataTable()
        tmp_data_table.Columns.Add("Seq. #")
        tmp_data_table.Columns.Add("Bolt #")
        tmp_data_table.Columns.Add("Load Factor")

        ' A table created by Add has Nothing arrays and shows an empty grid.
        If Not tmp_sequence Is Nothing Then
            tmp_data_table.Clear()

            ' The three arrays are indexed together, which relies on them having equal length.
            For tmp_idnx = 0 To tmp_sequence.Length - 1
                tmp_data_table.Rows.Add(tmp_sequence(tmp_idnx), tmp_bolt_number(tmp_idnx), tmp_bolt_factor(tmp_idnx))
            Next
        End If
        table_previousIndex = table_selectedIndex

        ' Binding generates the grid columns from the DataTable, so Columns(0) to Columns(2) exist
        ' only after this line.
        DataGridView.DataSource = tmp_data_table
        DataGridView.RowHeadersWidth = 40

        DataGridView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView.Columns(0).Width = 64
        DataGridView.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Disallowing nulls makes a committed row with an empty cell fail, which the grid reports
        ' through DataGridView_DataError.
        tmp_data_table.Columns(0).AllowDBNull = False
        DataGridView.Columns(1).Width = 60
        DataGridView.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        tmp_data_table.Columns(1).AllowDBNull = False
        DataGridView.Columns(2).Width = 90
        DataGridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        tmp_data_table.Columns(2).AllowDBNull = False

    End Sub

    Private Sub Table_Add_Button_Click(sender As Object, e As EventArgs) Handles Table_Add_Button.Click

        ' When no table exists yet, the new table starts as type 0.
        If Not GroupBox1.Enabled Then
            RadioButton1.Checked = True
        End If

        If Not GroupBox_table.Enabled Then
            table_number.Enabled = True
            table_time.Enabled = True
            GroupBox1.Enabled = True
            GroupBox_table.Enabled = True
            Table_Delete_Button.Enabled = True
            Table_Save_Button.Enabled = True
        End If

        ' Ids keep growing after middle deletions. Example: ids 1,2,3, delete 2, then Add gives 4,
        ' not 2.
        table_index += 1
        table_indexAdded = True

        table_number.Items.Add(table_index)
        ' Selecting the new id raises SelectedIndexChanged, which saves the previous table and
        ' creates the entry because table_indexAdded is set.
        table_number.SelectedItem = table_index
        Table_Save_Button.Enabled = True

    End Sub

    ''' <summary>
    ''' Writes the on-screen values into the current entry in memory only; nothing reaches Femap
    ''' until OK.
    ''' </summary>
    Private Sub Table_Save_Button_Click(sender As Object, e As EventArgs) Handles Table_Save_Button.Click

        ' Save current table
        bolt_table_save(table_selectedIndex)

    End Sub

    Private Sub Table_Delete_Button_Click(sender As Object, e As EventArgs) Handles Table_Delete_Button.Click
        Dim MsgBx1 As MsgBoxResult
        Dim MsgBxI As Integer
        Dim MsgBxSyle As MsgBoxStyle
        Dim MsgBxTitle As String
        Dim MsgBxText As String

        ' Set setting of the message box
        MsgBxI = table_number.SelectedIndex   ' Store current index of combobox
        MsgBxText = "OK to delete selected bolt loading sequence table?" ' Set prompt.
        MsgBxTitle = "Confirm Delete"   ' Set title.
        MsgBxSyle = MsgBoxStyle.OkCancel

        ' Test whether there is only one entry left
        If table_number.Items.Count <= 1 Then
            ' Display message box.
            MsgBx1 = MsgBox(MsgBxText, MsgBxSyle, MsgBxTitle)
            ' Delete last entry and reset fields
            If MsgBx1 = MsgBoxResult.Ok Then
                ' Deleting the only table resets everything, including table_index, so numbering
                ' restarts at 1.
                table_number.Text = ""
                table_number.Items.Clear()
                table_number.Enabled = False

                data_table.Clear()
                DataGridView.DataSource = data_table

                table_time.Enabled = False
                GroupBox1.Enabled = False
                GroupBox_table.Enabled = False
                Table_Delete_Button.Enabled = False
                Table_Save_Button.Enabled = False

                table_index = 0
                table_previousIndex = 0

                bolt_table.Clear()

            End If

            ' Test whether current entry is last entry
        ElseIf MsgBxI = table_number.Items.Count - 1 Then
            ' Display message box.
            MsgBx1 = MsgBox(MsgBxText, MsgBxSyle, MsgBxTitle)

            ' Delete last entry
            If MsgBx1 = MsgBoxResult.Ok Then
                table_number.Items.RemoveAt(MsgBxI)
                ' Zeroing first stops the selection change below from saving the grid of the
                ' deleted table into another entry.
                table_previousIndex = 0
                ' Set selection to one element before last element
                table_number.SelectedIndex = MsgBxI - 1
                ' Remove last entry from collection
                bolt_table.Remove(MsgBxI + 1)
                ' Lowers the last used id by one. Example: ids 1,2,3, delete 3 gives 2, so the
                ' next Add reuses 3.
                table_index -= 1
            End If
        Else
            ' Display message box.
            MsgBx1 = MsgBox(MsgBxText, MsgBxSyle, MsgBxTitle)

            ' Delete selected entry
            If MsgBx1 = MsgBoxResult.Ok Then
                ' Here the collection entry is removed before selecting, so combobox index MsgBxI
                ' maps to the following table. Example: ids 1,2,3, delete id 2 at index 1;
                ' position 2 then holds id 3, which is shown.
                table_number.Items.RemoveAt(MsgBxI)
                ' Remove entry from collection
                bolt_table.Remove(MsgBxI + 1)
                table_previousIndex = 0
                ' Set selection to next element in list
                table_number.SelectedIndex = MsgBxI
            End If
        End If
    End Sub

    ''' <summary>
    ''' saveIndex is a 1-based collection position. If it lies beyond the collection, a default
    ''' entry is appended first: with table_indexAdded set it takes id table_index - 1, otherwise
    ''' table_index.
    ''' </summary>
    Private Sub bolt_table_save(saveIndex)
        Dim tmp_table_rows As Object

        Dim tmp_crrntSum As Integer
        Dim tmp_prxmtSum As Integer
        Dim tmp_crrntDbl As Double
        Dim tmp_crrntLap As Integer

        Dim tmp_AryIntgr As Integer()
        Dim tmp_IarySequence As ArrayList
        Dim tmp_ArrayIntgrBolt As Integer()
        Dim tmp_IaryBoltNumber As ArrayList
        Dim tmp_ArrayBoltFactor As Double()
        Dim tmp_DaryBoltFactor As ArrayList

        ' Create Table Entry if it was not added with "Add..." Button
        If saveIndex > bolt_table.Count Then
            ' Add default entry if index is allready one higher
            If table_indexAdded Then
                bolt_table.Add(New bolt_table(table_index - 1, 0, 0.0, Nothing, Nothing, Nothing))
            Else
                bolt_table.Add(New bolt_table(table_index, 0, 0.0, Nothing, Nothing, Nothing))
            End If
        End If

        ' Get bolt-type and store spin-time
        If RadioButton1.Checked Then
            CType(bolt_table.Item(saveIndex), bolt_table).setBoltType(0)
        End If

        If RadioButton2.Checked Then
            CType(bolt_table.Item(saveIndex), bolt_table).setBoltType(1)
        End If

        ' Val reads the leading number with a period as separator: "2.5" gives 2.5 and "abc" gives
        ' 0.
        CType(bolt_table.Item(saveIndex), bolt_table).setBoltTableTime(Val(table_time.Text))


        ' Define arrays to store data out of data_table to save in temporary collection
        tmp_IarySequence = New ArrayList
        tmp_IaryBoltNumber = New ArrayList
        tmp_DaryBoltFactor = New ArrayList

        ' Stops one row short of RowCount, leaving out the grid's last row (the blank new-entry
        ' row when the grid lets users add rows). Example: 3 data rows and the blank row give
        ' RowCount 4, and the loop reads rows 0 to 2.
        For tmp_crrntLap = 0 To DataGridView.RowCount - 2
            tmp_table_rows = DataGridView.Rows(tmp_crrntLap)

            ' The row is held as Object, so the cell access is late-bound and the string values
            ' are converted implicitly to Integer and Double.
            tmp_crrntSum = tmp_table_rows.cells.item(0).value
            tmp_prxmtSum = tmp_table_rows.cells.item(1).value
            tmp_crrntDbl = tmp_table_rows.cells.item(2).value

            ' Transfer data into array-list
            tmp_IarySequence.Add(tmp_crrntSum)
            tmp_IaryBoltNumber.Add(tmp_prxmtSum)
            tmp_DaryBoltFactor.Add(tmp_crrntDbl)

        Next

        ' Transfer values of list into array
        ReDim tmp_AryIntgr(tmp_IarySequence.Count - 1)
        ReDim tmp_ArrayIntgrBolt(tmp_IarySequence.Count - 1)
        ReDim tmp_ArrayBoltFactor(tmp_IarySequence.Count - 1)


        For tmp_crrntLap = 0 To tmp_IarySequence.Count - 1
            tmp_AryIntgr(tmp_crrntLap) = tmp_IarySequence.Item(tmp_crrntLap)
            tmp_ArrayIntgrBolt(tmp_crrntLap) = tmp_IaryBoltNumber.Item(tmp_crrntLap)
            tmp_ArrayBoltFactor(tmp_crrntLap) = tmp_DaryBoltFactor.Item(tmp_crrntLap)
        Next

        CType(bolt_table.Item(saveIndex), bolt_table).setSequence(tmp_AryIntgr)
        CType(bolt_table.Item(saveIndex), bolt_table).setBoltNumber(tmp_ArrayIntgrBolt)
        CType(bolt_table.Item(saveIndex), bolt_table).setBoltFactor(tmp_ArrayBoltFactor)

    End Sub

    Private Sub DataGridView_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView.CellValidating

        Dim headerText As String = Me.DataGridView.Columns(e.ColumnIndex).Name

        ' Cancelling keeps focus in the cell until it is valid. Seq. # must be a whole number from
        ' 1 to 99999999. Example: "2.5" passes IsNumeric, but Val gives 2.5 and Int gives 2, so it
        ' is rejected as not whole.
        If headerText = "Seq. #" Then
            If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Seq. # must not be empty"
                MsgBox("Seq. # must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf Not IsNumeric(e.FormattedValue) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Please enter a number"
                MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf Val(e.FormattedValue) <> Int(Val(e.FormattedValue)) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Please enter a whole number"
                MsgBox("Please enter a whole number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf Val(e.FormattedValue) < 1 Or Val(e.FormattedValue) > 99999999 Then
                MsgBox("Specified value " & e.FormattedValue & " is not within allowable range ( 1 to 99999999 )", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        ElseIf headerText = "Bolt #" Then
            If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Bolt # must not be empty"
                MsgBox("Bolt # must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf Not IsNumeric(e.FormattedValue) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Please enter a number"
                MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf Val(e.FormattedValue) <> Int(Val(e.FormattedValue)) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Please enter a whole number"
                MsgBox("Please enter a whole number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        ElseIf headerText = "Load Factor" Then
            If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Load factor must not be empty"
                MsgBox("Load factor must not be empty", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            ElseIf Not IsNumeric(e.FormattedValue) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Please enter a number"
                MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub

    ' Clear any error messages.
    Private Sub DataGridView_CellEndEdit(ByVal sender As Object, _
    ByVal e As DataGridViewCellEventArgs) Handles DataGridView.CellEndEdit

        ' Once an edit is accepted, the row's error marker from the validation above is removed.
        DataGridView.Rows(e.RowIndex).ErrorText = String.Empty

    End Sub

    ' Check DataGridView either only numeric or "backspace" is inputted
    Private Sub DataGridView_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView.EditingControlShowing
        ' The editing control can be reused between cells; removing the handler before adding it
        ' keeps exactly one attached, and removing a handler that is not attached does nothing.
        RemoveHandler e.Control.KeyPress, AddressOf NumericValuesOnly
        AddHandler e.Control.KeyPress, AddressOf NumericValuesOnly
    End Sub

    Private Sub NumericValuesOnly(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Backspace (8) and code 46, the period character, are let through so load factors with
        ' decimals can be typed; every other key outside '0' (48) to '9' (57) is swallowed,
        ' including '-', in every column.
        Select Case Asc(e.KeyChar)
            Case 8, 46  ' backspace & Del key
            Case Is < 48, Is > 57
                e.Handled = True
        End Select
    End Sub

    Private Sub table_time_Validating(sender As Object, e As CancelEventArgs) Handles table_time.Validating

        ' The spin time must be numeric and not negative. Example: "-1" and "abc" are rejected,
        ' and the text is selected so the next typing replaces it.
        If IsNumeric(table_time.Text) Then
            If Val(table_time.Text) < 0 Then
                MsgBox("Specified value " & table_time.Text & " is less than 0.0", MsgBoxStyle.Critical, "Error")
                e.Cancel = True
                table_time.Select(0, table_time.Text.Length)
            End If
        Else
            MsgBox("Please enter a number", MsgBoxStyle.Critical, "Error")
            e.Cancel = True
            table_time.Select(0, table_time.Text.Length)
        End If
    End Sub
    Private Sub DataGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView.DataError
        ' The cells are checked in column order, so only the first empty cell of the row is
        ' reported, focused and opened for editing.
        If IsDBNull(DataGridView.Rows(e.RowIndex).Cells(0).Value) Then
            DataGridView.Rows(e.RowIndex).ErrorText = "Seq. # must not be empty"
            MsgBox("Seq. # in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView.CurrentCell = DataGridView(0, e.RowIndex)
            DataGridView.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView.Rows(e.RowIndex).Cells(1).Value) Then
            DataGridView.Rows(e.RowIndex).ErrorText = "Bolt # must not be empty"
            MsgBox("Bolt # in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView.CurrentCell = DataGridView(1, e.RowIndex)
            DataGridView.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView.Rows(e.RowIndex).Cells(2).Value) Then
            DataGridView.Rows(e.RowIndex).ErrorText = "Loaf factor must not be empty"
            MsgBox("Load factor in data line " & e.RowIndex + 1 & " must not be empty", MsgBoxStyle.Critical, "Error")
            DataGridView.CurrentCell = DataGridView(2, e.RowIndex)
            DataGridView.BeginEdit(True)
            e.Cancel = True
        End If


    End Sub
End Class
