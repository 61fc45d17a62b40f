' Edits a thermal-mechanical-coupling settings record kept in the running FEMAP model's user data
' under the title tmc_set. Form1_Load attaches to FEMAP and reads the record field by field into
' combo boxes, check boxes, text boxes and a two-column time-step grid. OK_Click writes the
' controls back in the same field order and then saves the record under that title. The change
' handlers enable groups and reset defaults as choices change, and the Validating handlers reject
' non-numeric or out-of-range entries. The record is a plain sequence of values, so the read order
' and the write order must stay identical.
Imports femap
Imports System.ComponentModel
Imports System.Globalization

''' <summary>
''' Dialog whose controls mirror one stored record; no state is kept in fields, so each handler
''' reaches FEMAP afresh through GetObject and works only on local variables and the controls.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Fills the controls from the saved record, or puts the form in the Structure Only state when
    ''' there is no record. Values are read by position: each Read call takes the next field, so
    ''' this sequence must match the Write sequence in OK_Click. Each variable is given a default
    ''' before its read, so it keeps that default if the read leaves it unchanged.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myModel As femap.model
        Dim ID As Integer
        Dim ent As femap.UserData
        Dim num_of_steps As Integer
        Dim analysis_type As String
        Dim title As String = ""
        Dim solution_start_time As String
        Dim ATS_max_sub As Integer
        Dim time_int_method As String
        Dim gamma As Double
        Dim cap_matrix_order As String
        Dim sub_int_param_alpha As Double
        Dim iter_scheme As String
        Dim solver_type As String
        Dim spc_keep_out_mem As Integer
        Dim eps_a As Double
        Dim eps_b As Double
        Dim eps_i As Double
        Dim shift_factor As Double
        Dim temperature As Double
        Dim use_cutoff_temperature As String
        Dim use_corner_node As String
        Dim constrain_slave_node As String
        Dim line_search As String
        Dim max_iter_single_step As Integer
        Dim max_time_step_between_iter As Integer
        Dim temp_tol As Double
        Dim heat_tol As Double
        Dim tol_conv As Double
        Dim max_iter As Integer
        Dim rc As Integer
        Dim i As Integer
        Dim over_relax_temp As Double

        '---Change local culture for better programing experience
        Dim culture As CultureInfo = New CultureInfo("en-US") '---new culture
        ' en-US formats numbers with a period, which is the only decimal separator Val accepts
        ' when OK_Click turns box text back into numbers. These defaults apply to threads that
        ' have no culture set explicitly.
        CultureInfo.DefaultThreadCurrentCulture = culture
        CultureInfo.DefaultThreadCurrentUICulture = culture
        '---Get model object
        On Error Resume Next
        ' GetObject with an empty path attaches to a FEMAP instance that is already running. If
        ' none is running, On Error Resume Next turns the error into a nonzero Err().Number, and
        ' Load returns before touching any control. From here on, any runtime error in this
        ' procedure is skipped and execution continues with the next statement.
        myModel = GetObject(, "femap.model")
        If Err().Number Then Exit Sub
        '---Get active database ID
        myModel.feAppGetModel(ID)
        ' feAppGetModel reports -1 when FEMAP has no open model; the error is sent to FEMAP
        ' through feAppMessage and also shown in a message box.
        If ID = -1 Then
            myModel.feAppMessage(femap.zMessageColor.FCM_ERROR, "There is no active FEMAP model")
            MsgBox("There is no active FEMAP model", vbCritical, "Error")
            Exit Sub
        End If
        '---Get user data object
        ent = myModel.feUserData
        '----Retrieve data
        rc = ent.GetTitle("tmc_set")
        ' When GetTitle returns FE_OK, the stored record is read back. Any other result puts the form
        ' in the Structure Only state with the analysis groups disabled.
        If rc = femap.zReturnCode.FE_OK Then

            ' Defaults for the first three fields; they decide what the combo boxes show if the
            ' reads leave the variables untouched.
            analysis_type = "NO"
            title = "STEADY-STATE"
            solution_start_time = "DEFAULT"
            ent.ReadString(analysis_type)
            ent.ReadString(title)
            ent.ReadString(solution_start_time)
            ' ComboBox1 must be set first. If this selects a different item,
            ' ComboBox1_SelectedIndexChanged runs, resets nearly every control to its default and
            ' replaces the grid with a one-row table, so every stored value has to be applied
            ' after it. An unrecognised code leaves the combo box as it was.
            Select Case analysis_type
                Case "NO"
                    ComboBox1.Text = "Structure Only"
                Case "ONEWAY"
                    ComboBox1.Text = "TMC One-Way Coupling"
                Case "ITERATIVE"
                    ComboBox1.Text = "TMC Iterative Coupling"
                Case "DIRECT"
                    ComboBox1.Text = "TMC Direct Coupling"
                Case "HEAT"
                    ComboBox1.Text = "Heat Transfer Only"
            End Select

            ' Selecting Transient Analysis here can fire ComboBox2_SelectedIndexChanged, which
            ' enables the transient group and sets ComboBox6 to Bathe Method; the stored
            ' integration method read further down then overrides that.
            Select Case title
                Case "STEADY-STATE"
                    ComboBox2.Text = "Steady State Analysis"
                Case "TRANSIENT"
                    ComboBox2.Text = "Transient Analysis"
            End Select

            ' DEFAULT maps to the first list item. Any other stored value is a start time that
            ' OK_Click saved from a typed number, so the selection is cleared and the raw text is
            ' shown; for example, a stored "2.5" appears as 2.5 in the editable box.
            Select Case solution_start_time
                Case "DEFAULT"
                    ComboBox3.Text = "Same As Structure Analysis"
                Case Else
                    ComboBox3.SelectedIndex = -1
                    ComboBox3.Text = solution_start_time
            End Select

            ' title is reused as scratch for the fourth field, the time-step source; it is primed
            ' with CURRENT so an unread field shows Same As Structure Analysis.
            title = "CURRENT"

            ent.ReadString(title)

            ' Selecting an item here can run ComboBox4_SelectedIndexChanged, which enables or
            ' greys out the grid.
            Select Case title
                Case "CURRENT"
                    ComboBox4.Text = "Same As Structure Analysis"
                Case "SPECIFIED"
                    ComboBox4.Text = "Use Specified Time Step"
            End Select


            '---Read time step

            Dim t As New DataTable
            ' ReadLongArray and ReadDoubleArray hand back their arrays through these Object
            ' variables, which are then indexed late-bound.
            Dim obj As Object = Nothing
            Dim mag_obj As Object = Nothing

            t.Columns.Add("Number of Steps")
            t.Columns.Add("Magnitude")

            '---do not allow null and empty number
            t.Columns(0).AllowDBNull = False

            '---Get number of time step data pairs
            ent.ReadLong(num_of_steps)
            '---Pass data from FEMAP database to data array for later process
            ent.ReadLongArray(num_of_steps, obj)
            ' Both arrays are sized by the count read just before, so step i and magnitude i form
            ' one pair; with a count of 0 no rows are added and the grid shows an empty table.
            ent.ReadDoubleArray(num_of_steps, mag_obj)

            t.Clear()
            For i = 0 To num_of_steps - 1
                t.Rows.Add(obj(i), mag_obj(i))
            Next i

            ' Binding replaces the one-row table that ComboBox1_SelectedIndexChanged may have
            ' installed above. Here only column 0 disallows nulls, whereas that handler sets it on
            ' both columns.
            DataGridView.DataSource = t


            ' Solver section: solver type, memory setting, three tolerances and a shift factor,
            ' primed with the same defaults that ComboBox5_SelectedIndexChanged loads for the
            ' iterative solver.
            solver_type = "SPARSE"
            spc_keep_out_mem = 1000
            eps_a = 0.000001
            eps_b = 0.0001
            eps_i = 0.00000001
            shift_factor = 1
            ent.ReadString(solver_type)
            ent.ReadLong(spc_keep_out_mem)
            ent.ReadDouble(eps_a)
            ent.ReadDouble(eps_b)
            ent.ReadDouble(eps_i)
            ent.ReadDouble(shift_factor)
            ' Picking Iterative Solver can fire ComboBox5_SelectedIndexChanged, which overwrites
            ' TextBox1 to TextBox5 with defaults; the assignments below run after it, so the
            ' stored values win.
            Select Case solver_type
                Case "SPARSE"
                    ComboBox5.Text = "Sparse Solver"
                Case "ITERATIVE"
                    ComboBox5.Text = "Iterative Solver"
            End Select
            ' Implicit conversion turns each number into text; with en-US formatting a value such
            ' as 1E-06 stays readable by Val in OK_Click.
            TextBox1.Text = spc_keep_out_mem
            TextBox2.Text = eps_a
            TextBox3.Text = eps_b
            TextBox4.Text = eps_i
            TextBox5.Text = shift_factor

            ' Nonlinear iteration section, in the order OK_Click writes it: scheme, line search,
            ' three counts, then two tolerances.
            iter_scheme = "FULL-NEWTON"
            line_search = "NO"
            max_iter_single_step = 15
            max_time_step_between_iter = 1
            max_iter = 1
            tol_conv = 0.001
            temp_tol = 0
            ent.ReadString(iter_scheme)
            ent.ReadString(line_search)
            ent.ReadLong(max_iter_single_step)
            ent.ReadLong(max_time_step_between_iter)
            ent.ReadLong(max_iter)
            ent.ReadDouble(tol_conv)
            ent.ReadDouble(temp_tol)
            ' These are two separate tests rather than If/Else, so a code that matches neither
            ' leaves both radio buttons as they were.
            If (iter_scheme = "FULL-NEWTON") Then
                RadioButton1.Checked = True
            End If
            If (iter_scheme = "MODIFIED-NEWTON") Then
                RadioButton2.Checked = True
            End If

            ' Anything other than YES, including a value left at its default, clears line search.
            If (line_search = "YES") Then
                CheckBox1.Checked = True
            Else
                CheckBox1.Checked = False
            End If


            TextBox6.Text = max_iter_single_step 'default = 15
            TextBox7.Text = max_time_step_between_iter ' 1
            TextBox8.Text = max_iter ' 1
            TextBox9.Text = tol_conv 'default = 0.001
            TextBox10.Text = temp_tol


            ' Transient section: integration method, capacity matrix form, and the two parameters
            ' that ComboBox6_SelectedIndexChanged enables one at a time.
            time_int_method = "BATHE"
            cap_matrix_order = "CONSISTENT"
            gamma = 1
            sub_int_param_alpha = 0.5

            ent.ReadString(time_int_method)
            ent.ReadString(cap_matrix_order)
            ent.ReadDouble(gamma)
            ent.ReadDouble(sub_int_param_alpha)

            ' Setting the text can fire ComboBox6_SelectedIndexChanged, which enables TextBox11
            ' only for Alpha-Family Method and TextBox12 only for Bathe Method.
            Select Case time_int_method
                Case "BACKWARD-EULER"
                    ComboBox6.Text = "Euler Backward Integration"
                Case "TRAPEZOIDAL"
                    ComboBox6.Text = "Trapezoidal Rule"
                Case "ALPHA"
                    ComboBox6.Text = "Alpha-Family Method"
                Case "BATHE"
                    ComboBox6.Text = "Bathe Method"
            End Select

            Select Case cap_matrix_order
                Case "CONSISTENT"
                    ComboBox7.Text = "Consistent Matrix"
                Case "LUMPED"
                    ComboBox7.Text = "Lumped Matrix"
            End Select

            ' Both parameters are shown whatever method is chosen; a disabled box still keeps its
            ' text, and OK_Click writes it.
            TextBox11.Text = gamma
            TextBox12.Text = sub_int_param_alpha

            ' analysis_type is reused as scratch for the ATS flag, since its first value has
            ' already gone to ComboBox1. The cutoff default of 1.0E+30 matches what
            ' ComboBox1_SelectedIndexChanged puts into TextBox14.
            analysis_type = "OFF"
            ATS_max_sub = 10
            use_corner_node = "NO"
            use_cutoff_temperature = "NO"
            constrain_slave_node = "NO"
            temperature = 1.0E+30
            heat_tol = 1
            over_relax_temp = 1
            ' After the sub-step count the fields come in this order: corner node,
            ' cutoff-temperature flag, slave-node flag, then temperature, the same order OK_Click
            ' writes.
            ent.ReadString(analysis_type) 'ATS scheme
            ent.ReadLong(ATS_max_sub)
            ent.ReadString(use_corner_node) ' corner node
            ent.ReadString(use_cutoff_temperature) ' slave node
            ent.ReadString(constrain_slave_node) 'cutoff temp
            ent.ReadDouble(temperature) 'cutoff temp
            ent.ReadDouble(heat_tol)
            ent.ReadDouble(over_relax_temp)

            ' Checking CheckBox2 fires CheckBox2_CheckedChanged, which enables TextBox13 for the
            ' sub-step count.
            If analysis_type = "ATS" Then
                CheckBox2.Checked = True
            Else
                CheckBox2.Checked = False
            End If
            TextBox13.Text = ATS_max_sub

            ' The corner-node option is stored as CORNER rather than YES, matching what OK_Click
            ' writes.
            If use_corner_node = "CORNER" Then
                CheckBox3.Checked = True
            Else
                CheckBox3.Checked = False
            End If

            ' CheckBox4 carries the cutoff-temperature flag and CheckBox5 the slave-node flag;
            ' CheckBox5_CheckedChanged is what enables TextBox14, the temperature box.
            If use_cutoff_temperature = "YES" Then
                CheckBox4.Checked = True
            Else
                CheckBox4.Checked = False
            End If

            If constrain_slave_node = "YES" Then
                CheckBox5.Checked = True
            Else
                CheckBox5.Checked = False
            End If

            TextBox14.Text = temperature
            TextBox15.Text = heat_tol ' default = 1.0
            TextBox16.Text = over_relax_temp ' default = 1.0
        Else
            ' Without a stored record, index 0 can run the disabling branch of
            ' ComboBox1_SelectedIndexChanged. The groups are also disabled here directly, so this
            ' state holds even when the index was already 0 and no event fires.
            ComboBox1.SelectedIndex = 0
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            time_step.Enabled = False
            Solver.Enabled = False
            nonlinear.Enabled = False
            transient.Enabled = False
            other.Enabled = False

        End If


    End Sub

    ''' <summary>
    ''' Copies every control value into local variables and writes them to the user-data object in
    ''' the order Form1_Load reads them. It then stores the record under tmc_set and closes the
    ''' form. Each section primes defaults, overrides them from the controls and then writes. Text
    ''' boxes are parsed with Val, which returns 0 for text that does not start with a number.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Dim myModel As femap.model
        Dim ent As femap.UserData
        Dim analysis_type As String
        Dim title As String
        Dim solution_start_time As String
        Dim ATS_max_sub As Integer
        Dim time_int_method As String
        Dim gamma As Double
        Dim cap_matrix_order As String
        Dim sub_int_param_alpha As Double
        Dim iter_scheme As String
        Dim solver_type As String
        Dim spc_keep_out_mem As Integer
        Dim eps_a As Double
        Dim eps_b As Double
        Dim eps_i As Double
        Dim shift_factor As Double
        Dim temperature As Double
        Dim use_cutoff_temperature As String
        Dim use_corner_node As String
        Dim constrain_slave_node As String
        Dim line_search As String
        Dim max_iter_single_step As Integer
        Dim max_time_step_between_iter As Integer
        Dim temp_tol As Double
        Dim heat_tol As Double
        Dim tol_conv As Double
        Dim max_iter As Integer
        Dim i As Integer
        Dim obj As Object
        Dim step_array() As Integer
        Dim magnitude_array() As Double
        Dim rc As Integer
        Dim over_relax_temp As Double


        '---Get model object
        On Error Resume Next
        myModel = GetObject(, "femap.model")
        ' If FEMAP cannot be reached, nothing is written and the form closes after the message.
        If Err().Number Then
            MsgBox("The FEMAP model could not be reached; the heat transfer settings were not saved.", vbCritical, "Error")
            Me.Close()
            Exit Sub
        End If

        '---Get user data object
        ent = myModel.feUserData

        '---Handling solver settings
        analysis_type = "NO"
        title = "STEADY-STATE"
        solution_start_time = "DEFAULT"
        ' Codes follow list position, so the item order in ComboBox1 must match these indexes and
        ' the text mapping in Form1_Load; with no selection (index -1) the NO default stays.
        Select Case ComboBox1.SelectedIndex
            Case 0
                analysis_type = "NO"
            Case 1
                analysis_type = "ONEWAY"
            Case 2
                analysis_type = "ITERATIVE"
            Case 3
                analysis_type = "DIRECT"
            Case 4
                analysis_type = "HEAT"
        End Select

        Select Case ComboBox2.SelectedIndex
            Case 0
                title = "STEADY-STATE"
            Case 1
                title = "TRANSIENT"
        End Select

        ' Index 0 is the Same As Structure Analysis item, and a typed number leaves the index at
        ' -1, so Case Else stores it. Val keeps the leading number, and the Double is turned back
        ' into a string; for example, "2.50" is saved as "2.5".
        Select Case ComboBox3.SelectedIndex
            Case 0
                solution_start_time = "DEFAULT"
            Case Else
                solution_start_time = Val(ComboBox3.Text)
        End Select
        ent.WriteString(analysis_type)
        ent.WriteString(title)
        ent.WriteString(solution_start_time)

        ' title is reused for the time-step source field, which is written right after the first
        ' three.
        title = "CURRENT"
        Select Case ComboBox4.SelectedIndex
            Case 0
                title = "CURRENT"
            Case 1
                title = "SPECIFIED"
        End Select
        ent.WriteString(title)
        '---Write time step
        obj = Nothing
        ' The arrays get one element per grid row; RowCount includes the new-row placeholder when
        ' the grid shows one.
        ReDim step_array(DataGridView.RowCount - 1)
        ReDim magnitude_array(DataGridView.RowCount - 1)
        For i = 0 To DataGridView.RowCount - 1
            ' obj is Object, so cells are reached late-bound and compared under Visual Basic's
            ' loose conversion rules; cell text such as "3" compares as the number 3.
            obj = DataGridView.Rows(i)
            ' Empty or too-small entries are replaced rather than rejected, with a message naming
            ' the one-based row; for example, a step cell of "0" is below 1 and is stored as 1.
            If IsDBNull(obj.cells.item(0).value) Then
                MsgBox("Number of steps in data line " & i + 1 & " is empty, and it was reset to 1", vbInformation, "Warning")
                step_array(i) = 1
            ElseIf obj.cells.item(0).value < 1 And obj.cells.item(0).value <> Nothing Then
                MsgBox("Number of steps in data line " & i + 1 & " is less than 1, and it was reset to 1", vbInformation, "Warning")
                step_array(i) = 1
            Else
                step_array(i) = obj.cells.item(0).value
            End If

            If IsDBNull(obj.cells.item(1).value) Then
                MsgBox("Magnitude in data line " & i + 1 & " is empty, and it was reset to 1.0", vbInformation, "Warning")
                magnitude_array(i) = 1.0
            ElseIf obj.cells.item(1).value < 0 And obj.cells.item(1).value <> Nothing Then
                MsgBox("Magnitude in data line " & i + 1 & " is less than 0.0, and it was reset to 1.0", vbInformation, "Warning")
                magnitude_array(i) = 1.0
            Else
                magnitude_array(i) = obj.cells.item(1).value
            End If
        Next i

        '---Write data back in code
        ent.WriteLong(step_array.Length - 1)
        ent.WriteLongArray(step_array.Length - 1, step_array)
        ent.WriteDoubleArray(step_array.Length - 1, magnitude_array)

        '---Write solver data back to FEMAP userdata
        solver_type = "SPARSE"
        spc_keep_out_mem = 1000
        eps_a = 0.000001
        eps_b = 0.0001
        eps_i = 0.00000001
        shift_factor = 1
        ' Index 0 is Sparse Solver and index 1 is Iterative Solver. The five boxes are read and
        ' written even when GroupBox3 is disabled for the sparse solver.
        Select Case ComboBox5.SelectedIndex
            Case 0
                solver_type = "SPARSE"
            Case 1
                solver_type = "ITERATIVE"
        End Select
        ' Assigning Val's Double result to an Integer rounds it; for example, "1000.6" becomes
        ' 1001.
        spc_keep_out_mem = Val(TextBox1.Text)
        eps_a = Val(TextBox2.Text)
        eps_b = Val(TextBox3.Text)
        eps_i = Val(TextBox4.Text)
        shift_factor = Val(TextBox5.Text)

        ent.WriteString(solver_type)
        ent.WriteLong(spc_keep_out_mem)
        ent.WriteDouble(eps_a)
        ent.WriteDouble(eps_b)
        ent.WriteDouble(eps_i)
        ent.WriteDouble(shift_factor)

        '----Handle nonlinear iteration section

        iter_scheme = "FULL-NEWTON"
        line_search = "NO"
        max_iter_single_step = 15
        max_time_step_between_iter = 1
        max_iter = 1
        tol_conv = 0.001
        temp_tol = 0
        ' If neither radio button is checked, the scheme stays FULL-NEWTON.
        If RadioButton1.Checked Then
            iter_scheme = "FULL-NEWTON"
        End If
        If RadioButton2.Checked Then
            iter_scheme = "MODIFIED-NEWTON"
        End If
        If CheckBox1.Checked Then
            line_search = "YES"
        Else
            line_search = "NO"
        End If

        ' Counts pass through Val into Integer variables, so they are rounded to whole numbers
        ' before WriteLong.
        max_iter_single_step = Val(TextBox6.Text)
        max_time_step_between_iter = Val(TextBox7.Text)
        max_iter = Val(TextBox8.Text)
        tol_conv = Val(TextBox9.Text)
        temp_tol = Val(TextBox10.Text)
        ent.WriteString(iter_scheme)
        ent.WriteString(line_search)
        ent.WriteLong(max_iter_single_step)
        ent.WriteLong(max_time_step_between_iter)
        ent.WriteLong(max_iter)
        ent.WriteDouble(tol_conv)
        ent.WriteDouble(temp_tol)


        '----Handle transient analysis section
        time_int_method = "BATHE"
        cap_matrix_order = "CONSISTENT"
        gamma = 1
        sub_int_param_alpha = 0.5

        ' Indexes follow the list: 0 Euler Backward, 1 Trapezoidal, 2 Alpha-Family, 3 Bathe;
        ' TextBox11 and TextBox12 are both written whatever method is chosen.
        Select Case ComboBox6.SelectedIndex
            Case 0
                time_int_method = "BACKWARD-EULER"
            Case 1
                time_int_method = "TRAPEZOIDAL"
            Case 2
                time_int_method = "ALPHA"
            Case 3
                time_int_method = "BATHE"
        End Select

        Select Case ComboBox7.SelectedIndex
            Case 0
                cap_matrix_order = "CONSISTENT"
            Case 1
                cap_matrix_order = "LUMPED"
        End Select

        gamma = Val(TextBox11.Text)
        sub_int_param_alpha = Val(TextBox12.Text)

        ent.WriteString(time_int_method)
        ent.WriteString(cap_matrix_order)
        ent.WriteDouble(gamma)
        ent.WriteDouble(sub_int_param_alpha)

        '----Handle other settings
        analysis_type = "OFF"
        ' analysis_type is reused for the ATS flag because its earlier value has already been
        ' written.
        ATS_max_sub = 10
        use_corner_node = "NO"
        use_cutoff_temperature = "NO"
        constrain_slave_node = "NO"
        temperature = 1.0E+30
        heat_tol = 1
        over_relax_temp = 1
        If CheckBox2.Checked Then
            analysis_type = "ATS"
        Else
            analysis_type = "OFF"
        End If

        ATS_max_sub = Val(TextBox13.Text)

        ' CheckBox3 stores CORNER, the string Form1_Load tests for, rather than YES.
        If CheckBox3.Checked Then
            use_corner_node = "CORNER"
        Else
            use_corner_node = "NO"
        End If

        If CheckBox4.Checked Then
            use_cutoff_temperature = "YES"
        Else
            use_cutoff_temperature = "NO"
        End If

        If CheckBox5.Checked Then
            constrain_slave_node = "YES"
        Else
            constrain_slave_node = "NO"
        End If

        ' Val turns text that does not start with a number into 0; for example, an empty box is
        ' written as 0.
        temperature = Val(TextBox14.Text)
        heat_tol = Val(TextBox15.Text)
        over_relax_temp = Val(TextBox16.Text)

        ent.WriteString(analysis_type) 'Is ATS or not
        ent.WriteLong(ATS_max_sub)
        ent.WriteString(use_corner_node) 'corner node
        ent.WriteString(use_cutoff_temperature) ' slave node
        ent.WriteString(constrain_slave_node) ' cutoff temp
        ent.WriteDouble(temperature) ' cutoff temp
        ent.WriteDouble(heat_tol)
        ent.WriteDouble(over_relax_temp)


        ' PutTitle stores the values written above under tmc_set, the title Form1_Load looks up
        ' with GetTitle; the form then closes whatever rc holds.
        rc = ent.PutTitle("tmc_set")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything to the user data.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs whenever ComboBox1's selection changes, including when Form1_Load sets its text or
    ''' index. Index 0 disables the heat-transfer controls. Indexes 1 to 4 enable them and reset
    ''' every value to its default with a single time-step row, discarding what was there.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        '----Set controls status in next Temperature Load screen, based on user's different selections.
        Select Case ComboBox1.SelectedIndex
            Case 0 '---No temperature analysis performed
                '---Disable most of the options, cause they are not used
                ComboBox2.Enabled = False
                ComboBox3.Enabled = False
                time_step.Enabled = False
                DataGridView.Enabled = False
                Solver.Enabled = False
                nonlinear.Enabled = False
                transient.Enabled = False
                other.Enabled = False

            ' transient is not enabled here; ComboBox2_SelectedIndexChanged decides it from the
            ' Steady/Transient choice set just below.
            Case 1, 2, 3, 4 '---With temperature analysis added, default setting
                '---Enable everything
                ComboBox2.Enabled = True
                ComboBox3.Enabled = True
                time_step.Enabled = True
                Solver.Enabled = True
                nonlinear.Enabled = True
                other.Enabled = True
                '----Set control value to common default low memory usage default value. 
                ComboBox2.SelectedIndex = 0 'STEADY STATE
                ComboBox3.SelectedIndex = 0 ' DEFAULT
                ComboBox4.SelectedIndex = 0 ' CURRENT
                ComboBox5.SelectedIndex = 0 ' SPARSE
                ' Index 0 is Euler Backward Integration, and the text assignment right after moves
                ' the selection to Bathe Method. Each move can fire
                ' ComboBox6_SelectedIndexChanged, which sets which parameter box is enabled.
                ComboBox6.SelectedIndex = 0
                ComboBox7.SelectedIndex = 0 ' CONSISTENT
                ComboBox6.Text = "Bathe Method"
                RadioButton1.Checked = True 'FULL-NEWTON
                TextBox6.Text = 15 ' MAX_ITER_SINGLE_STEP 
                TextBox7.Text = 1 '  MAX_STEP_BETWEEN_ITER 1
                TextBox8.Text = 1 '  TMC_MAX_ITER
                TextBox9.Text = 0.001 '  TOL_CONV
                TextBox10.Text = 0 '  TMP_TOL
                TextBox11.Text = 1.0 ' GAMMA 1
                TextBox12.Text = 0.5 ' SUB_INT_PARAM_ALPHA
                TextBox13.Text = 10 ' ATS_MAX_SUB
                TextBox14.Text = 1.0E+30 ' CUTOFF_TEMP
                TextBox15.Text = 1.0 ' HEAT_TOLERANCE
                TextBox16.Text = 1.0 ' OVER_RELAX_TEMP
                CheckBox1.Checked = False ' LINE_SEARCH
                CheckBox2.Checked = False ' USE_ATS_SCHEME
                CheckBox3.Checked = False ' USE_CORNER_NODES
                CheckBox4.Checked = False ' SLAVE_NODE
                CheckBox5.Checked = False ' USE_CUTOFF_TEMP
                ' These match the unchecked CheckBox2 and CheckBox5. If those were already
                ' unchecked, their CheckedChanged handlers do not run, so the boxes are disabled
                ' directly.
                TextBox13.Enabled = False 'ATS_MAX_SUB
                TextBox14.Enabled = False 'CUTOFF_TEMP

                ' A fresh one-row table (1 step, magnitude 1.0) replaces any previous grid
                ' content.
                Dim t As New DataTable
                Dim row As String() = {"1", "1.0"}

                t.Columns.Add("Number of Steps")
                t.Columns.Add("Magnitude")
                t.Rows.Add(row)
                Me.DataGridView.DataSource = t

                ' Set display format
                Me.DataGridView.DataSource = t
                ' Column formatting comes after binding, because the grid columns are generated
                ' from the table only once DataSource is set.
                DataGridView.RowHeadersWidth = 40
                DataGridView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView.Columns(0).Width = 112
                DataGridView.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Do not allow DBnull number
                t.Columns(0).AllowDBNull = False
                DataGridView.Columns(1).Width = 80
                DataGridView.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                t.Columns(1).AllowDBNull = False
        End Select
    End Sub

    ''' <summary>
    ''' Only the transient group follows this choice; switching to Transient also puts Bathe Method
    ''' back into ComboBox6.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        '---Enable or disable 'TRANSIENT ANALYSIS SETTINGS' based on user selection
        Select Case ComboBox2.SelectedIndex
            Case 0 ' STEADY STATE ANALYSIS
                transient.Enabled = False
            Case 1 ' TRANSIENT ANALYSIS
                transient.Enabled = True
                ComboBox6.Text = "Bathe Method"
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 reuses the structural analysis time steps, so the grid is disabled and greyed; index
    ''' 1 makes it editable. OK_Click writes the grid contents in both cases.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        '---Enable or disable psedu time table based on it is used or not
        Select Case ComboBox4.SelectedIndex
            Case 0 ' SAME AS STRUCTURE ANALYSIS
                DataGridView.Enabled = False
                DataGridView.ForeColor = Color.Gray
                DataGridView.ColumnHeadersDefaultCellStyle.ForeColor = Color.Gray
            Case 1 ' USE SPECIFIED TIME STEP
                DataGridView.Enabled = True
                DataGridView.ForeColor = Color.Black
                DataGridView.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 (sparse) disables GroupBox3. Index 1 (iterative) enables it and refills TextBox1 to
    ''' TextBox5 with the same defaults Form1_Load primes, so switching to iterative discards edits
    ''' in those boxes.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        Select Case ComboBox5.SelectedIndex
            Case 0
                GroupBox3.Enabled = False
            Case 1
                GroupBox3.Enabled = True
                TextBox1.Text = 1000
                TextBox2.Text = 0.000001
                TextBox3.Text = 0.0001
                TextBox4.Text = 0.00000001
                TextBox5.Text = 1.0
        End Select
    End Sub

    ''' <summary>
    ''' Enables the parameter box each method uses: TextBox11 for Alpha-Family, TextBox12 for Bathe,
    ''' and neither for the first two. An unlisted index leaves both as they are.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        Select Case ComboBox6.SelectedIndex
            Case 0, 1 'Euler Backward Integration, Trapezoidal Rule
                TextBox11.Enabled = False
                TextBox12.Enabled = False
            Case 2 'Alpha-Family Method   
                TextBox11.Enabled = True
                TextBox12.Enabled = False
            Case 3 'Bathe Method 
                TextBox11.Enabled = False
                TextBox12.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' TextBox13, the ATS sub-step count, is editable only while CheckBox2 is checked.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.CheckState = CheckState.Checked Then
            TextBox13.Enabled = True
        Else
            TextBox13.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' TextBox14, the temperature box, is editable only while CheckBox5 is checked.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.CheckState = CheckState.Checked Then
            TextBox14.Enabled = True
        Else
            TextBox14.Enabled = False
        End If
    End Sub

#Region "Data validation"

    ''' <summary>
    ''' Cancelling keeps focus in the combo box until its text is a number or exactly the Same As
    ''' Structure Analysis text that index 0 shows.
    ''' </summary>
    Private Sub ComboBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBox3.Validating
        If Not IsNumeric(ComboBox3.Text) Then
            If Not ComboBox3.Text = "Same As Structure Analysis" Then
                MsgBox("Please enter a number", vbCritical, "Error")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Columns are told apart by name, so these strings must match the DataTable column names.
    ''' Steps must be a number from 1 to 99999999; magnitudes only need to be numeric. For example,
    ''' 0 steps is rejected, while a magnitude of -3 passes here and is reset to 1.0 by OK_Click.
    ''' </summary>
    Private Sub DataGridView_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView.CellValidating
        ' Access the new cell value with the e.FormattedValue
        ' object. If the value is not valid, then display an
        ' error message and cancel the edit.
        Dim newColumn As [String] = DataGridView.Columns(e.ColumnIndex).Name
        If newColumn = "Number of Steps" Then
            If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Number of steps must not be empty"
                MsgBox("Number of steps must not be empty", vbCritical, "Error")
                e.Cancel = True
            Else
                If Not IsNumeric(e.FormattedValue) Then
                    DataGridView.Rows(e.RowIndex).ErrorText = "Please enter a number"
                    MsgBox("Please enter a number", vbCritical, "Error")
                    e.Cancel = True
                ElseIf Val(e.FormattedValue) < 1 Or Val(e.FormattedValue) > 99999999 Then
                    MsgBox("Specified value " & e.FormattedValue & " is not within allowable range ( 1 to 99999999 )", vbCritical, "Error")
                    e.Cancel = True
                End If
            End If
        ElseIf newColumn = "Magnitude" Then
            If String.IsNullOrEmpty(e.FormattedValue.ToString()) Then
                DataGridView.Rows(e.RowIndex).ErrorText = "Magnitude must not be empty"
                MsgBox("Magnitude must not be empty", vbCritical, "Error")
                e.Cancel = True
            Else
                If Not IsNumeric(e.FormattedValue) Then
                    DataGridView.Rows(e.RowIndex).ErrorText = "Please enter a number"
                    MsgBox("Please enter a number", vbCritical, "Error")
                    e.Cancel = True
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Raised when a committed value cannot be stored in the bound table, such as an empty cell in
    ''' a column that disallows nulls. The first null cell of the row is reported, selected and
    ''' reopened for editing, and Cancel is set. If neither cell is null, nothing further is done.
    ''' </summary>
    Private Sub DataGridView_DataError(ByVal sender As Object, _
              ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
              Handles DataGridView.DataError
        If IsDBNull(DataGridView.Rows(e.RowIndex).Cells(0).Value) Then
            DataGridView.Rows(e.RowIndex).ErrorText = "Number of steps must not be empty"
            MsgBox("Number of steps in data line " & e.RowIndex + 1 & " must not be empty", vbCritical, "Error")
            DataGridView.CurrentCell = DataGridView(0, e.RowIndex) ' Refocus on the error cell
            ' BeginEdit(True) opens the cell with its contents selected so the user can type over
            ' them.
            DataGridView.BeginEdit(True)
            e.Cancel = True
        ElseIf IsDBNull(DataGridView.Rows(e.RowIndex).Cells(1).Value) Then
            DataGridView.Rows(e.RowIndex).ErrorText = "Magnitude must not be empty"
            MsgBox("Magnitude in data line " & e.RowIndex + 1 & " must not be empty", vbCritical, "Error")
            DataGridView.CurrentCell = DataGridView(1, e.RowIndex) ' Refocus on the error cell
            DataGridView.BeginEdit(True)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Every text box validator follows one pattern. Non-numeric text, or a value outside the box's
    ''' range, cancels leaving the box and selects its whole text for retyping. TextBox1 accepts 0
    ''' to 99999999; for example, "-5" is rejected.
    ''' </summary>
    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        If Not IsNumeric(TextBox1.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox1.Select(0, TextBox1.Text.Length)
        Else
            If Val(TextBox1.Text) < 0 Or Val(TextBox1.Text) > 99999999 Then
                MsgBox("Specified value " + TextBox1.Text + " is not within allowable range ( 0 to 99999999 )", vbCritical, "Error")
                e.Cancel = True
                TextBox1.Select(0, TextBox1.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' TextBox2 to TextBox5, TextBox9 and TextBox10 accept 0 to 9.99E+30.
    ''' </summary>
    Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        If Not IsNumeric(TextBox2.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox2.Select(0, TextBox2.Text.Length)
        Else
            If Val(TextBox2.Text) < 0.0 Or Val(TextBox2.Text) > 9.99E+30 Then
                MsgBox("Specified value " & TextBox2.Text & " is not within allowable range ( 0 to 9.99E+30 )", vbCritical, "Error")
                e.Cancel = True
                TextBox2.Select(0, TextBox2.Text.Length)
            End If
        End If
    End Sub
    Private Sub TextBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        If Not IsNumeric(TextBox3.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox3.Select(0, TextBox3.Text.Length)
        Else
            If Val(TextBox3.Text) < 0.0 Or Val(TextBox3.Text) > 9.99E+30 Then
                MsgBox("Specified value " & TextBox3.Text & " is not within allowable range ( 0 to 9.99E+30 )", vbCritical, "Error")
                e.Cancel = True
                TextBox3.Select(0, TextBox3.Text.Length)
            End If
        End If
    End Sub

    Private Sub TextBox4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox4.Validating
        If Not IsNumeric(TextBox4.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox4.Select(0, TextBox4.Text.Length)
        Else
            If Val(TextBox4.Text) < 0.0 Or Val(TextBox4.Text) > 9.99E+30 Then
                MsgBox("Specified value " & TextBox4.Text & " is not within allowable range ( 0 to 9.99E+30 )", vbCritical, "Error")
                e.Cancel = True
                TextBox4.Select(0, TextBox4.Text.Length)
            End If
        End If
    End Sub

    Private Sub TextBox5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox5.Validating
        If Not IsNumeric(TextBox5.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox5.Select(0, TextBox5.Text.Length)
        Else
            If Val(TextBox5.Text) < 0.0 Or Val(TextBox5.Text) > 9.99E+30 Then
                MsgBox("Specified value " & TextBox5.Text & " is not within allowable range ( 0 to 9.99E+30 )", vbCritical, "Error")
                e.Cancel = True
                TextBox5.Select(0, TextBox5.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' TextBox6 to TextBox8 and TextBox13 hold counts and accept 1 to 99999999; fractional entries
    ''' pass and are rounded when OK_Click stores them in Integers.
    ''' </summary>
    Private Sub TextBox6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox6.Validating
        If Not IsNumeric(TextBox6.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox6.Select(0, TextBox6.Text.Length)
        Else
            If Val(TextBox6.Text) < 1 Or Val(TextBox6.Text) > 99999999 Then
                MsgBox("Specified value " & TextBox6.Text & " is not within allowable range ( 1 to 99999999 )", vbCritical, "Error")
                e.Cancel = True
                TextBox6.Select(0, TextBox6.Text.Length)
            End If
        End If
    End Sub

    Private Sub TextBox7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox7.Validating
        If Not IsNumeric(TextBox7.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox7.Select(0, TextBox7.Text.Length)
        Else
            If Val(TextBox7.Text) < 1 Or Val(TextBox7.Text) > 99999999 Then
                MsgBox("Specified value " & TextBox7.Text & " is not within allowable range ( 1 to 99999999 )", vbCritical, "Error")
                e.Cancel = True
                TextBox7.Select(0, TextBox7.Text.Length)
            End If
        End If
    End Sub
    Private Sub TextBox8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox8.Validating
        If Not IsNumeric(TextBox8.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox8.Select(0, TextBox8.Text.Length)
        Else
            If Val(TextBox8.Text) < 1 Or Val(TextBox8.Text) > 99999999 Then
                MsgBox("Specified value " & TextBox8.Text & " is not within allowable range ( 1 to 99999999 )", vbCritical, "Error")
                e.Cancel = True
                TextBox8.Select(0, TextBox8.Text.Length)
            End If
        End If
    End Sub

    Private Sub TextBox9_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox9.Validating
        If Not IsNumeric(TextBox9.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox9.Select(0, TextBox9.Text.Length)
        Else
            If Val(TextBox9.Text) < 0.0 Or Val(TextBox9.Text) > 9.99E+30 Then
                MsgBox("Specified value " & TextBox9.Text & " is not within allowable range ( 0 to 9.99E+30 )", vbCritical, "Error")
                e.Cancel = True
                TextBox9.Select(0, TextBox9.Text.Length)
            End If
        End If
    End Sub

    Private Sub TextBox10_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox10.Validating
        If Not IsNumeric(TextBox10.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox10.Select(0, TextBox10.Text.Length)
        Else
            If Val(TextBox10.Text) < 0.0 Or Val(TextBox10.Text) > 9.99E+30 Then
                MsgBox("Specified value " & TextBox10.Text & " is not within allowable range ( 0 to 9.99E+30 )", vbCritical, "Error")
                e.Cancel = True
                TextBox10.Select(0, TextBox10.Text.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' TextBox11, TextBox12, TextBox15 and TextBox16 accept 0.0 to 1.0 inclusive; for example, 1.5
    ''' is rejected and 1 is accepted.
    ''' </summary>
    Private Sub TextBox11_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox11.Validating
        If Not IsNumeric(TextBox11.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox11.Select(0, TextBox11.Text.Length)
        Else
            If Val(TextBox11.Text) < 0.0 Or Val(TextBox11.Text) > 1.0 Then
                MsgBox("Specified value " & TextBox11.Text & " is not within allowable range ( 0.0 to 1.0 )", vbCritical, "Error")
                e.Cancel = True
                TextBox11.Select(0, TextBox11.Text.Length)
            End If
        End If
    End Sub
    Private Sub TextBox12_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox12.Validating
        If Not IsNumeric(TextBox12.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox12.Select(0, TextBox12.Text.Length)
        Else
            If Val(TextBox12.Text) < 0.0 Or Val(TextBox12.Text) > 1.0 Then
                MsgBox("Specified value " & TextBox12.Text & " is not within allowable r( 0.0 to 1.0 )", vbCritical, "Error")
                e.Cancel = True
                TextBox12.Select(0, TextBox12.Text.Length)
            End If
        End If
    End Sub

    Private Sub TextBox13_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox13.Validating
        If Not IsNumeric(TextBox13.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox13.Select(0, TextBox13.Text.Length)
        Else
            If Val(TextBox13.Text) < 1 Or Val(TextBox13.Text) > 99999999 Then
                MsgBox("Specified value " & TextBox13.Text & " is not within allowable range ( 1 to 99999999 )", vbCritical, "Error")
                e.Cancel = True
                TextBox13.Select(0, TextBox13.Text.Length)
            End If
        End If
    End Sub
    Private Sub TextBox15_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox15.Validating
        If Not IsNumeric(TextBox15.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox15.Select(0, TextBox15.Text.Length)
        Else
            If Val(TextBox15.Text) < 0.0 Or Val(TextBox15.Text) > 1.0 Then
                MsgBox("Specified value " & TextBox15.Text & " is not within allowable range ( 0.0 to 1.0 )", vbCritical, "Error")
                e.Cancel = True
                TextBox15.Select(0, TextBox15.Text.Length)
            End If
        End If
    End Sub
    Private Sub TextBox16_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox16.Validating
        If Not IsNumeric(TextBox16.Text) Then
            MsgBox("Please enter a number", vbCritical, "Error")
            e.Cancel = True
            TextBox16.Select(0, TextBox16.Text.Length)
        Else
            If Val(TextBox16.Text) < 0.0 Or Val(TextBox16.Text) > 1.0 Then
                MsgBox("Specified value " & TextBox16.Text & " is not within allowable range ( 0.0 to 1.0 )", vbCritical, "Error")
                e.Cancel = True
                TextBox16.Select(0, TextBox16.Text.Length)
            End If
        End If
    End Sub

#End Region

    ' Mono's Form.Close validates every child, hidden and disabled ones too; a bad entry still
    ' gets its message when the user leaves the box.
    Public Overrides Function ValidateChildren() As Boolean
        ' The base implementation is not called, so no Validating handler runs through this path
        ' and the result is success whatever any box holds. Each handler still runs when the user
        ' leaves its own box.
        Return True
    End Function
End Class
