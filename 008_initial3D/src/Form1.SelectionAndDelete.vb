' Edits a list of initial conditions kept in the 1-based collection initial, one entry per item of
' the initial_condition_number list. Picking a list item first saves the entry being left, using
' the save routine for the page on screen. It then builds fresh grid tables and loads the chosen
' entry's solid, volume and element numbers and values, and sets initial_condition_type so the
' matching group box is shown. Deleting saves the current page, asks for confirmation, removes the
' list item and the collection entry, and reselects a neighbour. previousIndex is zeroed before
' that reselection so it saves nothing. initial_velocity_save turns the velocity page back into an
' entry, replacing a stored entry of another type.
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' The list position is 0-based while initial is a 1-based Collection, so list item n maps to
    ''' entry n + 1. The handler always saves first and loads second; previousIndex holds the entry
    ''' shown before this change, and zero there means there is nothing to save.
    ''' </summary>
    Private Sub initial_condition_number_SelectedIndexChanged(sender As Object, e As EventArgs) Handles initial_condition_number.SelectedIndexChanged
        ' A negative index means no item is selected; returning here leaves selectedIndex and
        ' previousIndex as they were, so the next real selection still saves the right entry.
        If initial_condition_number.SelectedIndex < 0 Then Exit Sub
        ' Example: the third list item (SelectedIndex 2) gives selectedIndex 3, the third entry of
        ' initial.
        selectedIndex = initial_condition_number.SelectedIndex + 1

        ' The save routine is picked by the page now on screen, not by the type stored in the
        ' entry, so leaving an entry while another page is showing rewrites that entry as the
        ' page's type.
        If previousIndex > 0 Then
            Select Case initial_condition_type.SelectedIndex
                Case 0
                    initial_velocity_save(previousIndex)
                Case 1
                    initial_pressure_save(previousIndex)
                Case 2
                    initial_temperature_save(previousIndex)
                Case 3
                    initial_turbulence_save(previousIndex)
            End Select
        End If

        ' Recorded before loading, so the next selection change saves back into the entry about to
        ' be shown.
        previousIndex = selectedIndex


        ' New tables are built on every change, one per grid, each with a single number column;
        ' they are bound to the grids at the end, so no rows from the entry just left carry over.
        Dim data_table_velocity_1 = New DataTable
        Dim data_table_velocity_2 = New DataTable
        Dim data_table_velocity_3 = New DataTable

        data_table_velocity_1.Columns.Add("Solid Number")
        data_table_velocity_2.Columns.Add("Volume Number")
        data_table_velocity_3.Columns.Add("Element Number")

        Dim data_table_pressure_1 As New DataTable
        Dim data_table_pressure_2 As New DataTable
        Dim data_table_pressure_3 As New DataTable

        data_table_pressure_1.Columns.Add("Solid Number")
        data_table_pressure_2.Columns.Add("Volume Number")
        data_table_pressure_3.Columns.Add("Element Number")

        Dim data_table_temperature_1 As New DataTable
        Dim data_table_temperature_2 As New DataTable
        Dim data_table_temperature_3 As New DataTable

        data_table_temperature_1.Columns.Add("Solid Number")
        data_table_temperature_2.Columns.Add("Volume Number")
        data_table_temperature_3.Columns.Add("Element Number")

        Dim data_table_turbulence_1 As New DataTable
        Dim data_table_turbulence_2 As New DataTable
        Dim data_table_turbulence_3 As New DataTable

        data_table_turbulence_1.Columns.Add("Solid Number")
        data_table_turbulence_2.Columns.Add("Volume Number")
        data_table_turbulence_3.Columns.Add("Element Number")

        ' Every page starts from these defaults; only the page of the loaded entry is overwritten
        ' below, so the other three pages show Solid and 0.0.
        ComboBox_velocity_1.Text = "Solid"
        TextBox_velocity_1.Text = "0.0"
        TextBox_velocity_2.Text = "0.0"
        TextBox_velocity_3.Text = "0.0"

        ComboBox_pressure_1.Text = "Solid"
        TextBox_pressure_1.Text = "0.0"

        ComboBox_temperature_1.Text = "Solid"
        TextBox_temperature_1.Text = "0.0"

        ComboBox_turbulence_1.Text = "Solid"
        TextBox_turbulence_1.Text = "0.0"
        TextBox_turbulence_2.Text = "0.0"

        ' While indexAdded is set, the selected item is treated as new and its page is left blank
        ' instead of loaded; the save routine appends an entry once the index is past the end of
        ' initial.
        If indexAdded = True Then

            Select Case initial_condition_type.SelectedIndex
                Case 0
                    ' The tables were created empty just above, so these clears and resets only
                    ' restate the defaults for the current page.
                    data_table_velocity_1.Clear()
                    data_table_velocity_2.Clear()
                    data_table_velocity_3.Clear()
                    TextBox_velocity_1.Text = "0.0"
                    TextBox_velocity_2.Text = "0.0"
                    TextBox_velocity_3.Text = "0.0"

                Case 1
                    data_table_pressure_1.Clear()
                    data_table_pressure_2.Clear()
                    data_table_pressure_3.Clear()
                    TextBox_pressure_1.Text = "0.0"

                Case 2
                    data_table_temperature_1.Clear()
                    data_table_temperature_2.Clear()
                    data_table_temperature_3.Clear()
                    TextBox_temperature_1.Text = "0.0"

                Case 3
                    data_table_turbulence_1.Clear()
                    data_table_turbulence_2.Clear()
                    data_table_turbulence_3.Clear()
                    TextBox_turbulence_1.Text = "0.0"
                    TextBox_turbulence_2.Text = "0.0"
            End Select

            ' indexAdded is cleared only here, after the save at the top has run. The save
            ' routines read it to pick the id.
            indexAdded = False
        ElseIf selectedIndex >= 1 AndAlso selectedIndex <= initial.Count Then
            ' Stored types run 1 to 4 (velocity, pressure, temperature, turbulence), one above the
            ' page indexes 0 to 3 of initial_condition_type; each case casts the entry to its own
            ' class and then sets the page index, which shows the matching group box.
            Select Case CType(initial(selectedIndex), initial).getInitialType

                Case 1
                    If (selectedIndex <= initial.Count) Then
                        ' A Nothing array leaves its table empty; otherwise each stored number
                        ' becomes one row in stored order, e.g. {4, 7} gives rows 4 and 7.
                        Dim solid_ary() As Integer = CType(initial(selectedIndex), initial_velocity).getSolid

                        If Not solid_ary Is Nothing Then
                            data_table_velocity_1.Clear()
                            For i = 0 To solid_ary.Length() - 1
                                data_table_velocity_1.Rows.Add(solid_ary(i))
                            Next
                        End If

                        Dim volume_ary() As Integer = CType(initial(selectedIndex), initial_velocity).getVolume

                        If Not volume_ary Is Nothing Then
                            data_table_velocity_2.Clear()
                            For i = 0 To volume_ary.Length() - 1
                                data_table_velocity_2.Rows.Add(volume_ary(i))
                            Next
                        End If

                        Dim element_ary() As Integer = CType(initial(selectedIndex), initial_velocity).getElement

                        If Not element_ary Is Nothing Then
                            data_table_velocity_3.Clear()
                            For i = 0 To element_ary.Length() - 1
                                data_table_velocity_3.Rows.Add(element_ary(i))
                            Next
                        End If

                        TextBox_velocity_1.Text = CType(initial(selectedIndex), initial_velocity).getX
                        TextBox_velocity_2.Text = CType(initial(selectedIndex), initial_velocity).getY
                        TextBox_velocity_3.Text = CType(initial(selectedIndex), initial_velocity).getZ
                        Select Case CType(initial(selectedIndex), initial_velocity).getApply_to
                            Case 0
                                ComboBox_velocity_1.Text = "Solid"
                            Case 1
                                ComboBox_velocity_1.Text = "Volume"
                            Case 2
                                ' Code 2 is shown as Element only when fcbi equals CENTER; in any
                                ' other case the combo keeps the Solid default set above.
                                If fcbi = "CENTER" Then
                                    ComboBox_velocity_1.Text = "Element"
                                End If
                        End Select
                        'if we are displaying this index because of a jump to some condition where this condition doesnt already exist we still need to display the correct stuff for that condition
                        initial_condition_type.SelectedIndex = 0
                    End If

                ' Same steps as the velocity case, with a single magnitude box and page index 1.
                Case 2
                    If (selectedIndex <= initial.Count) Then

                        Dim solid_ary() As Integer = CType(initial(selectedIndex), initial_pressure).getSolid

                        If Not solid_ary Is Nothing Then
                            data_table_pressure_1.Clear()
                            For i = 0 To solid_ary.Length() - 1
                                data_table_pressure_1.Rows.Add(solid_ary(i))
                            Next
                        End If

                        Dim volume_ary() As Integer = CType(initial(selectedIndex), initial_pressure).getVolume

                        If Not volume_ary Is Nothing Then
                            data_table_pressure_2.Clear()
                            For i = 0 To volume_ary.Length() - 1
                                data_table_pressure_2.Rows.Add(volume_ary(i))
                            Next
                        End If

                        Dim element_ary() As Integer = CType(initial(selectedIndex), initial_pressure).getElement

                        If Not element_ary Is Nothing Then
                            data_table_pressure_3.Clear()
                            For i = 0 To element_ary.Length() - 1
                                data_table_pressure_3.Rows.Add(element_ary(i))
                            Next
                        End If

                        ' The stored magnitude is assigned straight to Text, so it is shown with
                        ' default number formatting.
                        TextBox_pressure_1.Text = CType(initial(selectedIndex), initial_pressure).getMagnitude
                        Select Case CType(initial(selectedIndex), initial_pressure).getApply_to
                            Case 0
                                ComboBox_pressure_1.Text = "Solid"
                            Case 1
                                ComboBox_pressure_1.Text = "Volume"
                            Case 2
                                If fcbi = "CENTER" Then
                                    ComboBox_pressure_1.Text = "Element"
                                End If
                        End Select
                        'if we are displaying this index because of a jump to some condition where this condition doesnt already exist we still need to display the correct stuff for that condition
                        initial_condition_type.SelectedIndex = 1
                    End If
                ' Same steps again for temperature, ending on page index 2.
                Case 3
                    If (selectedIndex <= initial.Count) Then
                        Dim solid_ary() As Integer = CType(initial(selectedIndex), initial_temperature).getSolid

                        If Not solid_ary Is Nothing Then
                            data_table_temperature_1.Clear()
                            For i = 0 To solid_ary.Length() - 1
                                data_table_temperature_1.Rows.Add(solid_ary(i))
                            Next
                        End If

                        Dim volume_ary() As Integer = CType(initial(selectedIndex), initial_temperature).getVolume

                        If Not volume_ary Is Nothing Then
                            data_table_temperature_2.Clear()
                            For i = 0 To volume_ary.Length() - 1
                                data_table_temperature_2.Rows.Add(volume_ary(i))
                            Next
                        End If

                        Dim element_ary() As Integer = CType(initial(selectedIndex), initial_temperature).getElement

                        If Not element_ary Is Nothing Then
                            data_table_temperature_3.Clear()
                            For i = 0 To element_ary.Length() - 1
                                data_table_temperature_3.Rows.Add(element_ary(i))
                            Next
                        End If

                        TextBox_temperature_1.Text = CType(initial(selectedIndex), initial_temperature).getMagnitude
                        Select Case CType(initial(selectedIndex), initial_temperature).getApply_to
                            Case 0
                                ComboBox_temperature_1.Text = "Solid"
                            Case 1
                                ComboBox_temperature_1.Text = "Volume"
                            Case 2
                                If fcbi = "CENTER" Then
                                    ComboBox_temperature_1.Text = "Element"
                                End If
                        End Select
                        'if we are displaying this index because of a jump to some condition where this condition doesnt already exist we still need to display the correct stuff for that condition
                        initial_condition_type.SelectedIndex = 2
                    End If
                ' Turbulence carries two values, shown in two boxes, and ends on page index 3.
                Case 4
                    If (selectedIndex <= initial.Count) Then

                        Dim solid_ary() As Integer = CType(initial(selectedIndex), initial_turbulence).getSolid

                        If Not solid_ary Is Nothing Then
                            data_table_turbulence_1.Clear()
                            For i = 0 To solid_ary.Length() - 1
                                data_table_turbulence_1.Rows.Add(solid_ary(i))
                            Next
                        End If

                        Dim volume_ary() As Integer = CType(initial(selectedIndex), initial_turbulence).getVolume

                        If Not volume_ary Is Nothing Then
                            data_table_turbulence_2.Clear()
                            For i = 0 To volume_ary.Length() - 1
                                data_table_turbulence_2.Rows.Add(volume_ary(i))
                            Next
                        End If

                        Dim element_ary() As Integer = CType(initial(selectedIndex), initial_turbulence).getElement

                        If Not element_ary Is Nothing Then
                            data_table_turbulence_3.Clear()
                            For i = 0 To element_ary.Length() - 1
                                data_table_turbulence_3.Rows.Add(element_ary(i))
                            Next
                        End If

                        ' Both turbulence values are written before the page index is set, so the
                        ' group box appears already filled.
                        TextBox_turbulence_1.Text = CType(initial(selectedIndex), initial_turbulence).getK_energy
                        TextBox_turbulence_2.Text = CType(initial(selectedIndex), initial_turbulence).getE_dissipation
                        Select Case CType(initial(selectedIndex), initial_turbulence).getApply_to
                            Case 0
                                ComboBox_turbulence_1.Text = "Solid"
                            Case 1
                                ComboBox_turbulence_1.Text = "Volume"
                            Case 2
                                If fcbi = "CENTER" Then
                                    ComboBox_turbulence_1.Text = "Element"
                                End If
                        End Select
                        'if we are displaying this index because of a jump to some condition where this condition doesnt already exist we still need to display the correct stuff for that condition
                        initial_condition_type.SelectedIndex = 3
                    End If
            End Select
        End If

        'This section of code sets the tables initially at this point to the datatables that were filled in the conditionals above
        DataGridView_velocity_1.DataSource = data_table_velocity_1
        DataGridView_velocity_1.RowHeadersWidth = 40
        DataGridView_velocity_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_velocity_1.Columns(0).Width = 145
        DataGridView_velocity_1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' With AllowDBNull off, the table refuses a row whose number cell is empty, which keeps
        ' blanks out of what the save loops pass to CInt.
        data_table_velocity_1.Columns(0).AllowDBNull = False

        ' The remaining eleven grids get the same binding, width, alignment and non-null rule as
        ' the first.
        DataGridView_velocity_2.DataSource = data_table_velocity_2
        DataGridView_velocity_2.RowHeadersWidth = 40
        DataGridView_velocity_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_velocity_2.Columns(0).Width = 145
        DataGridView_velocity_2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_velocity_2.Columns(0).AllowDBNull = False

        DataGridView_velocity_3.DataSource = data_table_velocity_3
        DataGridView_velocity_3.RowHeadersWidth = 40
        DataGridView_velocity_3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_velocity_3.Columns(0).Width = 145
        DataGridView_velocity_3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_velocity_3.Columns(0).AllowDBNull = False

        DataGridView_pressure_1.DataSource = data_table_pressure_1
        DataGridView_pressure_1.RowHeadersWidth = 40
        DataGridView_pressure_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_pressure_1.Columns(0).Width = 145
        DataGridView_pressure_1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_pressure_1.Columns(0).AllowDBNull = False

        DataGridView_pressure_2.DataSource = data_table_pressure_2
        DataGridView_pressure_2.RowHeadersWidth = 40
        DataGridView_pressure_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_pressure_2.Columns(0).Width = 145
        DataGridView_pressure_2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_pressure_2.Columns(0).AllowDBNull = False

        DataGridView_pressure_3.DataSource = data_table_pressure_3
        DataGridView_pressure_3.RowHeadersWidth = 40
        DataGridView_pressure_3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_pressure_3.Columns(0).Width = 145
        DataGridView_pressure_3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_pressure_3.Columns(0).AllowDBNull = False

        DataGridView_temperature_1.DataSource = data_table_temperature_1
        DataGridView_temperature_1.RowHeadersWidth = 40
        DataGridView_temperature_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_temperature_1.Columns(0).Width = 145
        DataGridView_temperature_1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_temperature_1.Columns(0).AllowDBNull = False

        DataGridView_temperature_2.DataSource = data_table_temperature_2
        DataGridView_temperature_2.RowHeadersWidth = 40
        DataGridView_temperature_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_temperature_2.Columns(0).Width = 145
        DataGridView_temperature_2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_temperature_2.Columns(0).AllowDBNull = False

        DataGridView_temperature_3.DataSource = data_table_temperature_3
        DataGridView_temperature_3.RowHeadersWidth = 40
        DataGridView_temperature_3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_temperature_3.Columns(0).Width = 145
        DataGridView_temperature_3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_temperature_3.Columns(0).AllowDBNull = False

        DataGridView_turbulence_1.DataSource = data_table_turbulence_1
        DataGridView_turbulence_1.RowHeadersWidth = 40
        DataGridView_turbulence_1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_turbulence_1.Columns(0).Width = 145
        DataGridView_turbulence_1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_turbulence_1.Columns(0).AllowDBNull = False

        DataGridView_turbulence_2.DataSource = data_table_turbulence_2
        DataGridView_turbulence_2.RowHeadersWidth = 40
        DataGridView_turbulence_2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_turbulence_2.Columns(0).Width = 145
        DataGridView_turbulence_2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_turbulence_2.Columns(0).AllowDBNull = False

        DataGridView_turbulence_3.DataSource = data_table_turbulence_3
        DataGridView_turbulence_3.RowHeadersWidth = 40
        DataGridView_turbulence_3.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView_turbulence_3.Columns(0).Width = 145
        DataGridView_turbulence_3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        data_table_turbulence_3.Columns(0).AllowDBNull = False
    End Sub

    ''' <summary>
    ''' Shows exactly one of the four group boxes for page indexes 0 to 3; any other index, such as
    ''' -1, leaves visibility unchanged. It also runs when the selection handler sets a different
    ''' page index after loading an entry.
    ''' </summary>
    Private Sub initial_condition_type_SelectedIndexChanged(sender As Object, e As EventArgs) Handles initial_condition_type.SelectedIndexChanged
        'This is a simple function that sets the initial condition page conditions to their proper place
        Select Case initial_condition_type.SelectedIndex
            Case 0
                GroupBox_velocity_1.Show()
                GroupBox_pressure_1.Hide()
                GroupBox_temperature_1.Hide()
                GroupBox_turbulence_1.Hide()
            Case 1
                GroupBox_velocity_1.Hide()
                GroupBox_pressure_1.Show()
                GroupBox_temperature_1.Hide()
                GroupBox_turbulence_1.Hide()
            Case 2
                GroupBox_velocity_1.Hide()
                GroupBox_pressure_1.Hide()
                GroupBox_temperature_1.Show()
                GroupBox_turbulence_1.Hide()
            Case 3
                GroupBox_velocity_1.Hide()
                GroupBox_pressure_1.Hide()
                GroupBox_temperature_1.Hide()
                GroupBox_turbulence_1.Show()
        End Select
    End Sub
    Private Sub Delete_Button_Click(sender As Object, e As EventArgs) Handles Delete_Button.Click
        ' delete_index is the 0-based list position, so its entry in initial sits at delete_index
        ' + 1, the same entry selectedIndex points to.
        Dim delete_index As Integer = initial_condition_number.SelectedIndex
        Dim msg As String = "OK to delete selected initial condition?"
        'this title may need to be changed but this is what was automatically created
        Dim title As String = "Confirm Delete"
        ' Only an Ok answer deletes; Cancel leaves list, collection and counters untouched, though
        ' the save below has already run.
        Dim style As MsgBoxStyle = MsgBoxStyle.OkCancel
        'here we get the response from the user to whether or not they want to delete this initial condition
        Dim response As MsgBoxResult
        'need to save before we delete
        Select Case initial_condition_type.SelectedIndex
            Case 0
                initial_velocity_save(selectedIndex)
            Case 1
                initial_pressure_save(selectedIndex)
            Case 2
                initial_temperature_save(selectedIndex)
            Case 3
                initial_turbulence_save(selectedIndex)
        End Select

        ' Three branches: the only item, the last item, or one in the middle. The save above runs
        ' in every case, even when the entry is then removed.
        If initial_condition_number.Items.Count <= 1 Then
            'if there is only one option response is set to whether or not they want to delete
            response = MsgBox(msg, style, title)
            ' Removing the only entry empties the list, the form's tables and initial, disables
            ' the editing controls, and zeroes index and previousIndex, so the next selection
            ' change saves nothing and the next entry is appended at position 1.
            If response = MsgBoxResult.Ok Then
                initial_condition_number.Text = ""
                initial_condition_number.Items.Clear()
                initial_condition_number.Enabled = False
                initial_condition_type.Enabled = False
                data_table_velocity_1.Clear()
                data_table_velocity_2.Clear()
                data_table_velocity_3.Clear()
                DataGridView_velocity_1.DataSource = data_table_velocity_1
                DataGridView_velocity_2.DataSource = data_table_velocity_2
                DataGridView_velocity_3.DataSource = data_table_velocity_3
                data_table_pressure_1.Clear()
                data_table_pressure_2.Clear()
                data_table_pressure_3.Clear()
                DataGridView_pressure_1.DataSource = data_table_pressure_1
                DataGridView_pressure_2.DataSource = data_table_pressure_2
                DataGridView_pressure_3.DataSource = data_table_pressure_3
                data_table_temperature_1.Clear()
                data_table_temperature_2.Clear()
                data_table_temperature_3.Clear()
                DataGridView_temperature_1.DataSource = data_table_temperature_1
                DataGridView_temperature_2.DataSource = data_table_temperature_2
                DataGridView_temperature_3.DataSource = data_table_temperature_3
                data_table_turbulence_1.Clear()
                data_table_turbulence_2.Clear()
                data_table_turbulence_3.Clear()
                DataGridView_turbulence_1.DataSource = data_table_turbulence_1
                DataGridView_turbulence_2.DataSource = data_table_turbulence_2
                DataGridView_turbulence_3.DataSource = data_table_turbulence_3
                initial.Clear()
                GroupBox_velocity_1.Enabled = False
                GroupBox_pressure_1.Enabled = False
                GroupBox_temperature_1.Enabled = False
                GroupBox_turbulence_1.Enabled = False
                Delete_Button.Enabled = False
                Save_Button.Enabled = False
                ' index feeds the ids given to new entries by the save routines, so it is reset
                ' together with the collection.
                index = 0
                previousIndex = 0

            End If
        ElseIf delete_index = initial_condition_number.Items.Count - 1 Then
            ' Last item: previousIndex is zeroed before SelectedIndex is set, so the selection
            ' handler loads the previous entry without saving the page over it.
            response = MsgBox(msg, style, title)
            If response = MsgBoxResult.Ok Then
                initial_condition_number.Items.RemoveAt(delete_index)
                previousIndex = 0
                ' The handler runs on this assignment and reads only entry delete_index, which is
                ' still in place; the deleted entry is removed afterwards. Example: with four
                ' items and the fourth selected, list item 3 goes, list index 2 loads entry 3,
                ' then entry 4 is removed.
                initial_condition_number.SelectedIndex = delete_index - 1
                initial.Remove(delete_index + 1)
                ' Only this branch lowers index; deleting a middle entry leaves it unchanged.
                index = index - 1
            End If

        Else
            response = MsgBox(msg, style, title)
            If response = MsgBoxResult.Ok Then
                ' Middle item: after RemoveAt the later items move up one place, so reselecting
                ' delete_index shows the item that followed, loaded from the entry that moved into
                ' position delete_index + 1. Example: deleting list index 1 of four removes entry
                ' 2, and list index 1 then loads what was entry 3.
                initial_condition_number.Items.RemoveAt(delete_index)
                initial.Remove(delete_index + 1)
                previousIndex = 0
                ' previousIndex was zeroed just before, so this reselection loads without saving
                ' the page onto the entry that moved up.
                initial_condition_number.SelectedIndex = delete_index
            End If

        End If
    End Sub

    ''' <summary>
    ''' Makes sure a velocity entry stands at saveIndex, then replaces its solid, volume and element
    ''' lists, its three components and its Apply_to code with what the grids and boxes hold.
    ''' saveIndex has no declared type, so it arrives as Object.
    ''' </summary>
    Private Sub initial_velocity_save(ByVal saveIndex)
        'Adds iniitalize_velocity to the collection at the index value if (index) is greather than the current number of elements stored in the collection
        If saveIndex > initial.Count() Then
            ' The new entry's id is index, or index - 1 while indexAdded is still set; the
            ' appended entry lands at saveIndex only when saveIndex equals Count + 1.
            If (indexAdded = True) Then
                initial.Add(New initial_velocity(index - 1, Nothing, Nothing, Nothing, 0.0, 0.0, 0.0, 0))
            Else
                initial.Add(New initial_velocity(index, Nothing, Nothing, Nothing, 0.0, 0.0, 0.0, 0))
            End If
        End If
        ' The stored type is checked on every save, also right after Add: the entry being left
        ' may have had its type changed on screen.
            Dim save_id As Integer = CType(initial(saveIndex), initial).getID
            'first we want to remove whatever is at this index so that we can save over it if there is a different type stored there
            Select Case CType(initial(saveIndex), initial).getInitialType
                Case 1
                    'do not remove, overwrite
                Case Else
                    ' An entry of another type is swapped for a blank velocity entry keeping the
                    ' old id: inserting before saveIndex pushes the old one to saveIndex + 1,
                    ' where it is removed. Example: a pressure entry at 3 with id 5 becomes a
                    ' velocity entry at 3 with id 5, and its pressure data are dropped.
                    initial.Add(New initial_velocity(save_id, Nothing, Nothing, Nothing, 0.0, 0.0, 0.0, 0), Before:=saveIndex)
                    initial.Remove(saveIndex + 1)
            End Select

        'the following handles saving the solid values of the datatable into the array for the selected index and converts the values to int
        Dim var As Object = Nothing
        ' The list collects each distinct number once, in the order the grid shows them.
        Dim ary_values_str As New ArrayList
        Dim ary_values_int As Integer()
        Dim i As Integer
        Dim y As Integer
        ' The loop stops at RowCount - 2, leaving out the grid's last row, the blank row for new
        ' entries. CInt rounds, so 3.6 becomes 4, and throws on text that is not a number.
        ' Example: rows 3, 5, 3 plus the blank row give RowCount 4, i from 0 to 2, and the list
        ' {3, 5}.
        For i = 0 To DataGridView_velocity_1.RowCount() - 2
            var = DataGridView_velocity_1.Rows(i)
            y = CInt(var.cells.item(0).value)
            If Not ary_values_str.Contains(y) Then
                ary_values_str.Add(y)
            End If
        Next
        ' With no rows the bounds are 0 To -1, an empty array, so setSolid gets a zero-length
        ' array rather than Nothing; loading then shows an empty table either way.
        ReDim ary_values_int(0 To ary_values_str.Count() - 1)
        For i = 0 To ary_values_str.Count() - 1
            ary_values_int(i) = CInt(ary_values_str(i))
        Next
        CType(initial(saveIndex), initial_velocity).setSolid(ary_values_int)

        'the following handles saving the volume values of the datatable into the array for the selected index and converts the values to int
        Dim ary_values_str2 As New ArrayList
        Dim ary_values_int2 As Integer()
        ' Volume numbers go through the same steps: blank row skipped, duplicates dropped, an
        ' empty grid giving an empty array.
        For i = 0 To DataGridView_velocity_2.RowCount() - 2
            var = DataGridView_velocity_2.Rows(i)
            y = CInt(var.cells.item(0).value)
            If Not ary_values_str2.Contains(y) Then
                ary_values_str2.Add(y)
            End If
        Next
        ReDim ary_values_int2(0 To ary_values_str2.Count() - 1)
        For i = 0 To ary_values_str2.Count() - 1
            ary_values_int2(i) = CInt(ary_values_str2(i))
        Next
        CType(initial(saveIndex), initial_velocity).setVolume(ary_values_int2)

        'the following handles the saving of the element values of the datatable into the array for the selected index and converts the values to int
        Dim ary_values_str3 As New ArrayList
        Dim ary_values_int3 As Integer()
        ' Element numbers likewise, from the third grid, whatever the Apply_to choice is.
        For i = 0 To DataGridView_velocity_3.RowCount() - 2
            var = DataGridView_velocity_3.Rows(i)
            y = CInt(var.cells.item(0).value)
            If Not ary_values_str3.Contains(y) Then
                ary_values_str3.Add(y)
            End If
        Next
        ReDim ary_values_int3(0 To ary_values_str3.Count() - 1)
        For i = 0 To ary_values_str3.Count() - 1
            ary_values_int3(i) = CInt(ary_values_str3(i))
        Next
        CType(initial(saveIndex), initial_velocity).setElement(ary_values_int3)

        'the following sets the various edit box values for the correct index of the collection
        CType(initial(saveIndex), initial_velocity).setX(Val(TextBox_velocity_1.Text))
        ' Val, here and for X above, reads the leading number of the text with a period as decimal
        ' sign and gives 0 when the text does not start with one, e.g. "2.5 m/s" gives 2.5 and
        ' "abc" gives 0.
        CType(initial(saveIndex), initial_velocity).setY(Val(TextBox_velocity_2.Text))
        CType(initial(saveIndex), initial_velocity).setZ(Val(TextBox_velocity_3.Text))
        ' A SelectedIndex of -1 matches no case and leaves Apply_to as stored, so a newly created
        ' entry keeps 0.
        Select Case ComboBox_velocity_1.SelectedIndex
            Case 0
                CType(initial(saveIndex), initial_velocity).setApply_to(0)
            Case 1
                CType(initial(saveIndex), initial_velocity).setApply_to(1)
            Case 2
                CType(initial(saveIndex), initial_velocity).setApply_to(2)
        End Select
    End Sub


End Class
