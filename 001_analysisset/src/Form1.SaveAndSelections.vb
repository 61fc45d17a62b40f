' Collects every setting from the dialog's five tabs when OK is pressed, stores them in the
' running Femap model as titled femap.UserData sets, and then closes the form; Cancel closes it
' without storing anything. OK_Click attaches to the model with GetObject. For each tab it fills a
' new UserData object with strings, longs and doubles in a fixed order and names it with PutTitle,
' writing seven sets: analysis type, flow assumption, FSI, solver, the five degree-of-freedom
' flags, segregated solver and miscellaneous. The selection handlers only enable, disable or
' prefill controls, and OK_Click reads every control whatever its Enabled state. Form-level state
' links the two sides: analysis_type is set both by the steady-state handler and by OK_Click, VOF
' is set by OK_Click and checked by that handler, and the outer iteration table is cached row by
' row by its combo handler and read back by OK_Click.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        ' While On Error Resume Next is in force, a failing statement is skipped and the next one
        ' runs. Err.Number is checked after GetObject, and later failures go to SaveFailed.
        On Error Resume Next
        Dim app As femap.model
        ' GetObject with no path attaches to a Femap model that is already running and does not
        ' start one. If none is running it raises an error, which Resume Next skips, leaving
        ' Err.Number set.
        app = GetObject(, "femap.model")


        ' Without a running model the dialog just closes, with no message and nothing saved. From
        ' here on any runtime error jumps to SaveFailed, including an OverflowException when Val
        ' gives a number too large for an Integer variable.
        If Err.Number <> 0 Then Me.Close() : Exit Sub
        On Error GoTo SaveFailed

        ' rc receives each PutTitle return code and is overwritten by the next call.
        Dim rc As Integer

        'local variables for buttons and text boxes
        Dim ftb_anaType As String
        Dim cb_anaType As Double
        Dim cb_initTime As String
        Dim fcb_initTime As Double
        Dim ccb_flowAssump As String
        Dim ftb_flowAssump As String
        Dim cgb_heatAssump As String
        Dim crgb_heatAssump As String
        Dim cb_turbFlow As String
        Dim cb_solver_boundCond As String
        Dim cb_solver_boundCond2 As String
        Dim ccb_solver_boundCond As String
        Dim ftb_solver_boundCond As String
        Dim ftb_solver_boundCond2 As Integer
        Dim checkb_solver_boundCond As Integer
        Dim fscb_solver_boundCond As String
        Dim fscb_heatAssump As String
        Dim fscb_heatAssump1 As Double
        Dim fstb_heatAssump As Double
        Dim fstb_heatAssump1 As Double
        Dim ftb_heatAssump2 As Double

        Dim gb_fsi_location As String
        Dim gb_fsi As String

        ' solver parameters
        Dim fgb_solver_type As String
        Dim fgb_fsi_method As String
        Dim sparse_max_iters As Integer
        Dim sparse_method As String
        Dim sparse_kdim As Double
        Dim sparse_scale_factor As Double
        Dim sparse_fref As Double
        Dim sparse_epsilon As Double
        Dim sparse_eta As Double
        Dim outer_max_iters As Integer
        Dim inner_max_iters As Integer

        Dim sparse_process_computationa_flow As String
        Dim sparse_process_temperature As String
        Dim sparse_process_concentration As String
        Dim sparse_process_vof_tracking As String
        Dim sparse_process_turbulence As String
        Dim sparse_process_ale_formulation As String
        Dim sparse_process_electrical As String
        Dim sparse_process_pressurewave As String
        Dim sparse_process_structure As String

        Dim seg_normaltol As Double
        Dim seg_relputol As Double
        Dim seg_relcontol As Double
        Dim seg_absenergytol As Double

        Dim vof_orderer As Integer
        Dim vof_max_iters As Integer
        Dim vof_error As Double
        Dim bc_value_location As String
        Dim bc_evaluation_time As Double
        Dim bc_time_step As Integer
        Dim bc_dist_orderer As Integer
        Dim gb_multi_model_status As String
        Dim gb_multi_boolean_status As String

        'user data for settings

        'tab1
        Dim ud_analysis_type As femap.UserData
        Dim ud_flow_assumption As femap.UserData
        Dim ud_fsi As femap.UserData
        Dim ud_solver As femap.UserData
        Dim ud_idof As femap.UserData
        Dim ud_miscellaneous As femap.UserData
        Dim ud_segregated_solver As femap.UserData

        ' degree of freedom flags used in the model file
        Dim idof() As Integer = {0, 0, 0, 0, 0}

        ' Each UserData set is built by successive Write calls, so the order and types of the
        ' writes below are the layout of the stored set. Reordering them or changing a Write
        ' method changes what sits at each position of the titled set.
        ud_analysis_type = app.feUserData()
        'default settings for general tab 1
        ftb_anaType = "EULER"
        ' cb_anaType and fcb_initTime are replaced by Val further down in every case, and Val of
        ' empty or non-numeric text gives 0, not these defaults.
        cb_anaType = "1.0"
        cb_initTime = "NO"
        fcb_initTime = 1.0E+20

        ' An index other than 0 or 1, such as -1 with nothing selected, leaves the form-level
        ' analysis_type as the steady-state handler last set it.
        Select Case Tab1_ComboBox1.SelectedIndex
            Case 0 'STEADY-STATE
                analysis_type = "STEADY-STATE"
            Case 1 'TIME DEPENDENT
                analysis_type = "TRANSIENT"
        End Select

        ' The combo's display text is stored as it stands, not its index.
        ftb_anaType = Tab1_ComboBox2.Text
        ' Val reads the leading number with '.' as the decimal separator whatever the culture, and
        ' it stops at the first character it cannot use. For example "0.5s" gives 0.5 and "" gives
        ' 0.
        cb_anaType = Val(Tab1_TextBox1.Text)


        Select Case Tab1_ComboBox3.SelectedIndex
            Case 0 'No
                cb_initTime = "NO"
            Case 1 'YES
                cb_initTime = "YES"
        End Select

        ' Read even when the Tab1_ComboBox3 handler has disabled the box for NO, since a disabled
        ' text box keeps its text.
        fcb_initTime = Val(Tab1_TextBox2.Text)

        ' Five values in this order: string, string, double, string, double.
        ud_analysis_type.WriteString(analysis_type)
        ud_analysis_type.WriteString(ftb_anaType)
        ud_analysis_type.WriteDouble(cb_anaType)
        ud_analysis_type.WriteString(cb_initTime)
        ud_analysis_type.WriteDouble(fcb_initTime)

        rc = ud_analysis_type.PutTitle("zalmeria_analysis_type")

        '''''''end of general part of tab 1

        'tab2
        ud_flow_assumption = app.feUserData()

        'default settings for tab2
        ftb_flowAssump = "General 3D"
        cgb_heatAssump = "NO"
        ccb_flowAssump = "NO"

        ' A SelectedIndex with no matching Case keeps "General 3D" and leaves idof(0) at 0.
        Select Case Tab2_ComboBox1.SelectedIndex
            Case 0 'general 3d
                ftb_flowAssump = "General 3D"
            Case 1 '2d in yz
                ftb_flowAssump = "2D in YZ"
                ' idof holds five flags. Only slots 0 and 4 are ever changed here, and the
                ' other three are always written as 0.
                idof(0) = 1

            Case 2 'no flow
                ftb_flowAssump = "No Flow"

        End Select

        ' Index 3 stores the word YES rather than a compressibility name.
        Select Case Tab2_ComboBox2.SelectedIndex
            Case 0 'incompressible
                cgb_heatAssump = "NO"
            Case 1 'low speed compressible
                cgb_heatAssump = "LOW-SPEED-COMPRESSIBLE"
            Case 2 'slightly compressible
                cgb_heatAssump = "SLIGHTLY-COMPRESSIBLE"
            Case 3 'high speed compressible
                cgb_heatAssump = "YES"
        End Select


        Select Case Tab2_ComboBox3.SelectedIndex
            Case 0 'laminar
                ccb_flowAssump = "NO"
            Case 1 'KE
                ccb_flowAssump = "KE"
            Case 2 'Kw
                ccb_flowAssump = "KW"
        End Select
        ' A checked box clears the flag. For example, 2D in YZ with this box unchecked leaves idof
        ' as {1,0,0,0,1}.
        If Tab2_CheckBox1.Checked = True Then
            idof(4) = 0 'no arrangement
        Else
            idof(4) = 1 'use full arrangement
        End If


        ' These three strings open the flow set, followed by the energy form, two YES/NO strings,
        ' one long and the closure string.
        ud_flow_assumption.WriteString(ftb_flowAssump)
        ud_flow_assumption.WriteString(cgb_heatAssump)
        ud_flow_assumption.WriteString(ccb_flowAssump)

        ' Tab2_ComboBox4 is read even when the compressibility handler has disabled it, because a
        ' disabled combo keeps its selected index.
        crgb_heatAssump = "HEAT-TRANSFER"
        Select Case Tab2_ComboBox4.SelectedIndex

            Case 0 'heat transfer
                crgb_heatAssump = "HEAT-TRANSFER"
            Case 1 'total energy
                crgb_heatAssump = "TOTAL-ENERGY"

        End Select

        ud_flow_assumption.WriteString(crgb_heatAssump)

        cb_turbFlow = "NO"
        cb_solver_boundCond2 = "NO"
        checkb_solver_boundCond = 0
        If Tab2_CheckBox2.Checked = False Then
            cb_turbFlow = "NO"
        Else
            cb_turbFlow = "YES"
        End If

        If Tab2_CheckBox3.Checked = False Then
            cb_solver_boundCond2 = "NO"
        Else
            cb_solver_boundCond2 = "YES"
        End If

        ' Assigning Val's Double to an Integer rounds to the nearest whole number, with halves
        ' going to the even one, so "2.5" gives 2. The Tab2_CheckBox2 handler prefills this box
        ' with 1 or 0.
        checkb_solver_boundCond = Val(Tab2_TextBox1.Text)

        ud_flow_assumption.WriteString(cb_turbFlow)
        ud_flow_assumption.WriteString(cb_solver_boundCond2)
        ud_flow_assumption.WriteLong(checkb_solver_boundCond)

        ccb_solver_boundCond = "NO"
        Select Case Tab2_ComboBox5.SelectedIndex
            Case 0 'no closure
                ccb_solver_boundCond = "NO"
            Case 1 'CE
                ccb_solver_boundCond = "CE"
            Case 2 'ES
                ccb_solver_boundCond = "ES"
        End Select

        ud_flow_assumption.WriteString(ccb_solver_boundCond)

        ' The set is identified only by this title string.
        rc = ud_flow_assumption.PutTitle("zalmeria_flow_assumption")

        ' tab 3
        ud_fsi = app.feUserData()
        'default settings for fluid structure interaction
        gb_fsi = "NO"
        ftb_solver_boundCond = "ITERATIVE"
        cb_solver_boundCond = "FD"
        ftb_solver_boundCond2 = 15
        gb_fsi_location = "YES"
        fscb_solver_boundCond = "NO"
        fscb_heatAssump = "NO"
        fscb_heatAssump1 = 0.01
        fstb_heatAssump = 0.01
        fstb_heatAssump1 = 1
        ftb_heatAssump2 = 1

        ' Cases 1 and 2 both give YES and differ only in ftb_solver_boundCond. For index 0 that
        ' string keeps its ITERATIVE default and is still written.
        Select Case Tab3_ComboBox1.SelectedIndex
            Case 0 'No
                gb_fsi = "NO"
            Case 1
                gb_fsi = "YES"
                ftb_solver_boundCond = "ITERATIVE"
            Case 2
                gb_fsi = "YES"
                ftb_solver_boundCond = "DIRECT"
        End Select

        Select Case Tab3_ComboBox2.SelectedIndex
            Case 0 'best accuracy
                cb_solver_boundCond = "FD"
            Case 1 'fast
                cb_solver_boundCond = "DISPLACEMENT"
            Case 2 'best robustness
                cb_solver_boundCond = "FORCE"
        End Select

        ' Rounded into an Integer as above, so "15.6" gives 16.
        ftb_solver_boundCond2 = Val(Tab3_TextBox1.Text)

        ' Read regardless of the Tab3_ComboBox1 handler, which disables this box for the iterative
        ' choice.
        If Tab3_CheckBox1.Checked Then
            gb_fsi_location = "YES"
        Else
            gb_fsi_location = "NO"
        End If

        If Tab3_CheckBox2.Checked Then
            fscb_solver_boundCond = "YES"
        Else
            fscb_solver_boundCond = "NO"
        End If

        Select Case Tab3_ComboBox3.SelectedIndex
            Case 0 'NO
                fscb_heatAssump = "NO"
            Case 1 'YES
                fscb_heatAssump = "YES"
            Case 2 'STANDARD
                fscb_heatAssump = "STANDARD"
        End Select

        fscb_heatAssump1 = Val(Tab3_TextBox2.Text)
        fstb_heatAssump = Val(Tab3_TextBox3.Text)
        fstb_heatAssump1 = Val(Tab3_TextBox4.Text)
        ftb_heatAssump2 = Val(Tab3_TextBox5.Text)

        ' Eleven values: three strings, one long, three strings and four doubles.
        ud_fsi.WriteString(gb_fsi)
        ud_fsi.WriteString(ftb_solver_boundCond)
        ud_fsi.WriteString(cb_solver_boundCond)
        ud_fsi.WriteLong(ftb_solver_boundCond2)
        ud_fsi.WriteString(gb_fsi_location)
        ud_fsi.WriteString(fscb_solver_boundCond)
        ud_fsi.WriteString(fscb_heatAssump)
        ud_fsi.WriteDouble(fscb_heatAssump1)
        ud_fsi.WriteDouble(fstb_heatAssump)
        ud_fsi.WriteDouble(fstb_heatAssump1)
        ud_fsi.WriteDouble(ftb_heatAssump2)

        rc = ud_fsi.PutTitle("zalmeria_fsi")

        ''' tab4 general tab

        ud_solver = app.feUserData()

        'default settings

        fgb_fsi_method = "YES"
        fgb_solver_type = "SPARSE"
        sparse_max_iters = 15
        sparse_method = "NEWTON"
        sparse_kdim = 1.0E-03
        sparse_scale_factor = 0.5
        sparse_fref = 0.00
        sparse_epsilon = 1.00E-03
        sparse_eta = 1.0E+20

        ' Matched on the exact item text. Any other text keeps the YES default.
        Select Case Tab4_ComboBox0.Text
            Case "Finite Element"
                fgb_fsi_method = "NO"
            Case "FCBI Element"
                fgb_fsi_method = "YES"
            Case "FCBI-C Element"
                fgb_fsi_method = "CENTER"

        End Select

        ' The Tab4_ComboBox0 handler leaves only Sparse or only AMG1 in this list. Text matching
        ' neither keeps SPARSE.
        Select Case Tab4_ComboBox1.Text
            Case "Sparse"
                fgb_solver_type = "SPARSE"

            Case "AMG1"
                fgb_solver_type = "AMG1"
        End Select

        ' A fractional entry is rounded to the Integer iteration count.
        sparse_max_iters = Val(Tab4_GroupBox1_TextBox1.Text)

        ' If neither button is checked, NEWTON stays. Because SUBSTITUTION is tested second, it
        ' would win if both were checked.
        If Tab4_GroupBox1_RadioButton1.Checked Then
            sparse_method = "NEWTON"
        End If
        If Tab4_GroupBox1_RadioButton2.Checked Then
            sparse_method = "SUBSTITUTION"
        End If
        sparse_kdim = Val(Tab4_GroupBox1_TextBox2.Text)
        sparse_scale_factor = Val(Tab4_GroupBox1_TextBox3.Text)
        sparse_fref = Val(Tab4_GroupBox1_TextBox4.Text)
        sparse_epsilon = Val(Tab4_GroupBox1_TextBox5.Text)
        sparse_eta = Val(Tab4_GroupBox1_TextBox6.Text)

        ' Nine values: two strings, one long, one string and five doubles.
        ud_solver.WriteString(fgb_fsi_method)
        ud_solver.WriteString(fgb_solver_type)
        ud_solver.WriteLong(sparse_max_iters)
        ud_solver.WriteString(sparse_method)
        ud_solver.WriteDouble(sparse_kdim)
        ud_solver.WriteDouble(sparse_scale_factor)
        ud_solver.WriteDouble(sparse_fref)
        ud_solver.WriteDouble(sparse_epsilon)
        ud_solver.WriteDouble(sparse_eta)

        rc = ud_solver.PutTitle("zalmeria_solver")

        ud_idof = app.feUserData()

        'degree of freedom flags
        ud_idof.WriteLongArray(5, idof)

        rc = ud_idof.PutTitle("zalmeria_idof")



        ud_segregated_solver = app.feUserData()

        'outer iteration part - default settings
        outer_max_iters = 999

        ' outer_max_iters is an Integer, so the 999 default is always replaced by the rounded Val
        ' of the text box.
        outer_max_iters = Val(Tab4_GroupBox2a_TextBox1.Text)
        ' Stores the row on screen into the table before it is written, the same step the
        ' outer-row combo handler takes when the user switches rows. The other rows keep what that
        ' handler cached. The combo must have a selection, because its index is used directly as
        ' the row.
        outer_iteration_parameters(Tab4_GroupBox2_ComboBox1.SelectedIndex, 0) = Val(Tab4_GroupBox2a_TextBox2.Text)
        outer_iteration_parameters(Tab4_GroupBox2_ComboBox1.SelectedIndex, 1) = Val(Tab4_GroupBox2a_TextBox3.Text)
        outer_iteration_parameters(Tab4_GroupBox2_ComboBox1.SelectedIndex, 2) = Val(Tab4_GroupBox2a_TextBox4.Text)
        outer_iteration_parameters(Tab4_GroupBox2_ComboBox1.SelectedIndex, 3) = Val(Tab4_GroupBox2a_TextBox5.Text)
        outer_iteration_parameters(Tab4_GroupBox2_ComboBox1.SelectedIndex, 4) = Val(Tab4_GroupBox2a_TextBox6.Text)
        outer_iteration_parameters(Tab4_GroupBox2_ComboBox1.SelectedIndex, 5) = Val(Tab4_GroupBox2a_TextBox7.Text)
        outer_iteration_parameters(Tab4_GroupBox2_ComboBox1.SelectedIndex, 6) = Val(Tab4_GroupBox2a_TextBox8.Text)
        outer_iteration_parameters(Tab4_GroupBox2_ComboBox1.SelectedIndex, 7) = Val(Tab4_GroupBox2a_TextBox9.Text)
        outer_iteration_parameters(Tab4_GroupBox2_ComboBox1.SelectedIndex, 8) = Val(Tab4_GroupBox2a_TextBox10.Text)


        ' CInt rounds each entry of row 2 in place, with halves going to the even number, so 3.5
        ' becomes 4 and 2.5 becomes 2. The row is still written as doubles.
        For iParam As Integer = 0 To 8
            outer_iteration_parameters(2, iParam) = CInt(outer_iteration_parameters(2, iParam))


        Next

        ud_segregated_solver.WriteLong(outer_max_iters)
        ' The integer count comes before the table, and both go into the same segregated-solver
        ' set.
        ud_segregated_solver.WriteDoubleArray(99, outer_iteration_parameters)


        'inner iteration part - default settings
        inner_max_iters = 1
        inner_max_iters = Val(Tab4_GroupBox2b_TextBox1.Text)
        ' The inner table's row comes from Tab4_GroupBox2_ComboBox2, and the same precondition of
        ' a valid selected index holds.
        inner_iteration_parameters(Tab4_GroupBox2_ComboBox2.SelectedIndex, 0) = Val(Tab4_GroupBox2b_TextBox2.Text)
        inner_iteration_parameters(Tab4_GroupBox2_ComboBox2.SelectedIndex, 1) = Val(Tab4_GroupBox2b_TextBox3.Text)
        inner_iteration_parameters(Tab4_GroupBox2_ComboBox2.SelectedIndex, 2) = Val(Tab4_GroupBox2b_TextBox4.Text)
        inner_iteration_parameters(Tab4_GroupBox2_ComboBox2.SelectedIndex, 3) = Val(Tab4_GroupBox2b_TextBox5.Text)
        inner_iteration_parameters(Tab4_GroupBox2_ComboBox2.SelectedIndex, 4) = Val(Tab4_GroupBox2b_TextBox6.Text)
        inner_iteration_parameters(Tab4_GroupBox2_ComboBox2.SelectedIndex, 5) = Val(Tab4_GroupBox2b_TextBox7.Text)
        inner_iteration_parameters(Tab4_GroupBox2_ComboBox2.SelectedIndex, 6) = Val(Tab4_GroupBox2b_TextBox8.Text)
        inner_iteration_parameters(Tab4_GroupBox2_ComboBox2.SelectedIndex, 7) = Val(Tab4_GroupBox2b_TextBox9.Text)
        inner_iteration_parameters(Tab4_GroupBox2_ComboBox2.SelectedIndex, 8) = Val(Tab4_GroupBox2b_TextBox10.Text)


        ' Here both rows 2 and 3 are rounded to whole numbers before writing.
        For iParam As Integer = 0 To 8
            inner_iteration_parameters(2, iParam) = CInt(inner_iteration_parameters(2, iParam))
            inner_iteration_parameters(3, iParam) = CInt(inner_iteration_parameters(3, iParam))

        Next

        ud_segregated_solver.WriteLong(inner_max_iters)
        ' The inner count and table follow the outer ones in the same set.
        ud_segregated_solver.WriteDoubleArray(36, inner_iteration_parameters)

        'variables default setting

        sparse_process_computationa_flow = "YES"
        sparse_process_temperature = "YES"
        sparse_process_concentration = "YES"
        sparse_process_vof_tracking = "YES"
        sparse_process_turbulence = "YES"
        sparse_process_ale_formulation = "YES"
        sparse_process_electrical = "YES"
        sparse_process_pressurewave = "YES"
        sparse_process_structure = "YES"

        'a box that is not checked gives NO
        If Tab4_GroupBox2c_CheckBox1.Checked = False Then
            sparse_process_computationa_flow = "NO"
        End If

        ' Some of these boxes can be disabled by the Tab2 handlers, but a disabled box keeps its
        ' Checked state and is written as it stands.
        If Tab4_GroupBox2c_CheckBox2.Checked = False Then
            sparse_process_temperature = "NO"
        End If

        If Tab4_GroupBox2c_CheckBox3.Checked = False Then
            sparse_process_concentration = "NO"
        End If

        If Tab4_GroupBox2c_CheckBox4.Checked = False Then
            sparse_process_vof_tracking = "NO"
        End If

        If Tab4_GroupBox2c_CheckBox5.Checked = False Then
            sparse_process_turbulence = "NO"
        End If

        If Tab4_GroupBox2c_CheckBox6.Checked = False Then
            sparse_process_ale_formulation = "NO"
        End If

        If Tab4_GroupBox2c_CheckBox7.Checked = False Then
            sparse_process_electrical = "NO"
        End If

        If Tab4_GroupBox2c_CheckBox8.Checked = False Then
            sparse_process_pressurewave = "NO"
        End If

        If Tab4_GroupBox2c_CheckBox9.Checked = False Then
            sparse_process_structure = "NO"
        End If

        ' Nine YES/NO strings, written in checkbox order 1 to 9.
        ud_segregated_solver.WriteString(sparse_process_computationa_flow)
        ud_segregated_solver.WriteString(sparse_process_temperature)
        ud_segregated_solver.WriteString(sparse_process_concentration)
        ud_segregated_solver.WriteString(sparse_process_vof_tracking)
        ud_segregated_solver.WriteString(sparse_process_turbulence)
        ud_segregated_solver.WriteString(sparse_process_ale_formulation)
        ud_segregated_solver.WriteString(sparse_process_electrical)
        ud_segregated_solver.WriteString(sparse_process_pressurewave)
        ud_segregated_solver.WriteString(sparse_process_structure)


        'Variables for tolerances
        seg_normaltol = 1.00E+8
        seg_relputol = 1.0E-14
        seg_relcontol = 1.0E-8
        seg_absenergytol = 100000

        ' The tolerance defaults above are always replaced. Text boxes disabled for laminar flow
        ' are still read.
        seg_normaltol = Val(Tab4_GroupBox2d_TextBox1.Text)
        seg_relputol = Val(Tab4_GroupBox2d_TextBox2.Text)
        seg_relcontol = Val(Tab4_GroupBox2d_TextBox3.Text)
        seg_absenergytol = Val(Tab4_GroupBox2d_TextBox4.Text)


        ' Four doubles close the segregated-solver set, after the two counts with their tables and
        ' the nine strings.
        ud_segregated_solver.WriteDouble(seg_normaltol)
        ud_segregated_solver.WriteDouble(seg_relputol)
        ud_segregated_solver.WriteDouble(seg_relcontol)
        ud_segregated_solver.WriteDouble(seg_absenergytol)


        rc = ud_segregated_solver.PutTitle("zalmeria_segregated_solver")

        ' The miscellaneous set is titled last, after the segregated solver set. Sets are
        ' told apart by title only.
        ud_miscellaneous = app.feUserData()

        'setting for miscellaneous part
        vof_orderer = 1
        vof_max_iters = 15
        vof_error = 0.000001

        ' VOF is form-level, so the value chosen here is what the steady-state handler checks
        ' later.
        Select Case Tab5_ComboBox1.SelectedIndex
            Case 0
                VOF = "NO"
            Case 1
                VOF = "YES"
            Case 2
                VOF = "CAVITATION"
        End Select

        Select Case Tab5_ComboBox2.SelectedIndex
            Case 0
                ' The string "1" or "2" is converted to the Integer vof_orderer.
                vof_orderer = "1"
            Case 1
                vof_orderer = "2"
        End Select
        vof_max_iters = Val(Tab5_TextBox1.Text)
        vof_error = Val(Tab5_TextBox2.Text)

        ' The miscellaneous set holds, in order: string, long, long, double, string, string,
        ' double, long, long, string.
        ud_miscellaneous.WriteString(VOF)
        ud_miscellaneous.WriteLong(vof_orderer)
        ud_miscellaneous.WriteLong(vof_max_iters)
        ud_miscellaneous.WriteDouble(vof_error)


        gb_multi_model_status = "ORIGINAL"
        ' If neither button is checked, ORIGINAL stays. If both were checked, CURRENT would win.
        If Tab5_RadioButton1.Checked Then
            gb_multi_model_status = "ORIGINAL"
        End If
        If Tab5_RadioButton2.Checked Then
            gb_multi_model_status = "CURRENT"
        End If
        ud_miscellaneous.WriteString(gb_multi_model_status)

        bc_value_location = "NODE"
        bc_evaluation_time = 0.0
        bc_time_step = 0
        bc_dist_orderer = 0

        Select Case Tab5_ComboBox3.SelectedIndex
            Case 0
                bc_value_location = "NODE"
            Case 1
                bc_value_location = "MODEL"
        End Select

        bc_evaluation_time = Val(Tab5_TextBox4.Text)
        ' The combo's text is parsed as a number. Text without a leading number gives 0.
        bc_time_step = Val(Tab5_ComboBox4.Text)
        bc_dist_orderer = Val(Tab5_TextBox3.Text)

        ud_miscellaneous.WriteString(bc_value_location)
        ud_miscellaneous.WriteDouble(bc_evaluation_time)
        ud_miscellaneous.WriteLong(bc_time_step)
        ud_miscellaneous.WriteLong(bc_dist_orderer)



        gb_multi_boolean_status = "YES"
        ' The YES default is always overwritten by the checkbox state.
        If Tab5_CheckBox1.Checked Then
            gb_multi_boolean_status = "YES"
        Else
            gb_multi_boolean_status = "NO"
        End If

        ud_miscellaneous.WriteString(gb_multi_boolean_status)

        rc = ud_miscellaneous.PutTitle("zalmeria_miscellaneous")



        ' On success the form closes and Exit Sub keeps control from falling into SaveFailed.
        Me.Close()
        Exit Sub
SaveFailed:
        ' After the message the form stays open with its inputs intact. Sets titled before the
        ' error are not removed here.
        MsgBox("The settings could not be saved: " & Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")


    End Sub

    ''' <summary>
    ''' Closes without writing any user data.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setting analysis_type here keeps it current even when OK_Click finds no matching index.
    ''' </summary>
    Private Sub Tab1_ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab1_ComboBox1.SelectedIndexChanged
        Select Case Tab1_ComboBox1.SelectedIndex
            Case 0 'steady state
                If VOF = "CAVITATION" Then
                    MsgBox("VOF with cavitation can only be used for transient analysis.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error")
                    ' Setting SelectedIndex to 1 raises this event again. That nested call runs
                    ' Case 1, which enables Tab1_GroupBox1, and the next line then repeats
                    ' TRANSIENT.
                    Tab1_ComboBox1.SelectedIndex = 1
                    analysis_type = "TRANSIENT"
                Else
                    Tab1_GroupBox1.Enabled = False
                    analysis_type = "STEADY-STATE"
                End If

            Case 1 'time dependent
                Tab1_GroupBox1.Enabled = True
                analysis_type = "TRANSIENT"
        End Select
    End Sub

    ''' <summary>
    ''' Only the text is prefilled. OK_Click reads whatever the box holds at that point with Val, so
    ''' a user edit after the choice is kept.
    ''' </summary>
    Private Sub Tab1_ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab1_ComboBox2.SelectedIndexChanged
        Select Case Tab1_ComboBox2.SelectedIndex
            Case 0 'fully implicit
                Tab1_TextBox1.Text = "1.0"
            Case 1 'implicit
                Tab1_TextBox1.Text = "0.707106781186547"
        End Select
    End Sub

    ''' <summary>
    ''' Only editing is switched. OK_Click reads Tab1_TextBox2 in both cases.
    ''' </summary>
    Private Sub Tab1_ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab1_ComboBox3.SelectedIndexChanged
        Select Case Tab1_ComboBox3.SelectedIndex
            Case 0 'no
                Tab1_TextBox2.Enabled = False
            Case 1 'yes
                Tab1_TextBox2.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' This handler matches the item text, while OK_Click reads the same combo by SelectedIndex.
    ''' The item texts and their order must agree with both, and any other text leaves the enabled
    ''' states as they were.
    ''' </summary>
    Private Sub Tab2_ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab2_ComboBox2.SelectedIndexChanged
        Select Case Tab2_ComboBox2.Text
            Case "Incompressible" 'incompressible
                Tab2_CheckBox1.Enabled = True
                Tab2_ComboBox4.Enabled = False
                Tab5_GroupBox1.Enabled = True
                Tab5_GroupBox2.Enabled = True
            Case "Low Speed Compressible"  'low speed compressible
                Tab2_CheckBox1.Enabled = True
                Tab2_ComboBox4.Enabled = True
                Tab5_GroupBox1.Enabled = False
                Tab5_GroupBox2.Enabled = False

            Case "Slightly Compressible" 'slightly compressible
                Tab2_CheckBox1.Enabled = True
                Tab2_ComboBox4.Enabled = False
                Tab5_GroupBox1.Enabled = True
                Tab5_GroupBox2.Enabled = True
            Case "High Speed Compressible"  'high speed compressible
                Tab2_CheckBox1.Enabled = False
                Tab2_ComboBox4.Enabled = False
                Tab5_GroupBox1.Enabled = False
                Tab5_GroupBox2.Enabled = False

        End Select
    End Sub

    ''' <summary>
    ''' Laminar disables the text boxes and checkboxes in columns 5 and 6, which are enabled again
    ''' for either turbulent model. Their values are still written by OK_Click.
    ''' </summary>
    Private Sub Tab2_ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab2_ComboBox3.SelectedIndexChanged
        Select Case Tab2_ComboBox3.Text
            Case "Laminar" 'laminar
                Tab4_GroupBox2a_TextBox5.Enabled = False
                Tab4_GroupBox2a_TextBox6.Enabled = False
                Tab4_GroupBox2b_TextBox5.Enabled = False
                Tab4_GroupBox2b_TextBox6.Enabled = False
                Tab4_GroupBox2c_CheckBox4.Enabled = False
                Tab4_GroupBox2c_CheckBox5.Enabled = False
                Tab4_GroupBox2d_TextBox2.Enabled = False
                Tab4_GroupBox2d_TextBox3.Enabled = False
                Tab4_GroupBox2d_TextBox4.Enabled = False
            Case "Turbulent K-Epsilon" 'ke
                Tab4_GroupBox2a_TextBox5.Enabled = True
                Tab4_GroupBox2a_TextBox6.Enabled = True
                Tab4_GroupBox2b_TextBox5.Enabled = True
                Tab4_GroupBox2b_TextBox6.Enabled = True
                Tab4_GroupBox2c_CheckBox4.Enabled = True
                Tab4_GroupBox2c_CheckBox5.Enabled = True
                Tab4_GroupBox2d_TextBox2.Enabled = True
                Tab4_GroupBox2d_TextBox3.Enabled = True
                Tab4_GroupBox2d_TextBox4.Enabled = True

            Case "Turbulent K-Omega/SST"  'kw
                Tab4_GroupBox2a_TextBox5.Enabled = True
                Tab4_GroupBox2a_TextBox6.Enabled = True
                Tab4_GroupBox2b_TextBox5.Enabled = True
                Tab4_GroupBox2b_TextBox6.Enabled = True
                Tab4_GroupBox2c_CheckBox4.Enabled = True
                Tab4_GroupBox2c_CheckBox5.Enabled = True
                Tab4_GroupBox2d_TextBox2.Enabled = True
                Tab4_GroupBox2d_TextBox3.Enabled = True
                Tab4_GroupBox2d_TextBox4.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' The Integer 1 or 0 is converted to the text "1" or "0", which OK_Click reads back with Val
    ''' into checkb_solver_boundCond.
    ''' </summary>
    Private Sub Tab2_CheckBox2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Tab2_CheckBox2.CheckedChanged
        If Tab2_CheckBox2.Checked Then
            Tab2_CheckBox3.Enabled = True
            Tab2_TextBox1.Enabled = True
            Tab2_TextBox1.Text = 1
            Tab4_GroupBox2a_TextBox8.Enabled = True
            Tab4_GroupBox2b_TextBox8.Enabled = True
            Tab4_GroupBox2c_CheckBox7.Enabled = True
        Else
            Tab2_CheckBox3.Enabled = False
            Tab2_TextBox1.Enabled = False
            Tab2_TextBox1.Text = 0
            Tab4_GroupBox2a_TextBox8.Enabled = False
            Tab4_GroupBox2b_TextBox8.Enabled = False
            Tab4_GroupBox2c_CheckBox7.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Cases 1 and 2 enable the same controls. Only the stored string differs.
    ''' </summary>
    Private Sub Tab2_ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab2_ComboBox5.SelectedIndexChanged
        Select Case Tab2_ComboBox5.SelectedIndex
            Case 0 'no
                Tab4_GroupBox2a_TextBox10.Enabled = False
                Tab4_GroupBox2b_TextBox10.Enabled = False
                Tab4_GroupBox2c_CheckBox9.Enabled = False
            Case 1 'CE
                Tab4_GroupBox2a_TextBox10.Enabled = True
                Tab4_GroupBox2b_TextBox10.Enabled = True
                Tab4_GroupBox2c_CheckBox9.Enabled = True
            Case 2 'ES
                Tab4_GroupBox2a_TextBox10.Enabled = True
                Tab4_GroupBox2b_TextBox10.Enabled = True
                Tab4_GroupBox2c_CheckBox9.Enabled = True

        End Select
    End Sub


    ''' <summary>
    ''' The iterative choice keeps Tab3_CheckBox1 disabled, while the direct choice enables it. Case
    ''' 0 disables every FSI input, yet all of them are still written.
    ''' </summary>
    Private Sub Tab3_ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab3_ComboBox1.SelectedIndexChanged
        Select Case Tab3_ComboBox1.SelectedIndex
            Case 0 'no
                Tab3_ComboBox2.Enabled = False
                Tab3_TextBox1.Enabled = False
                Tab3_CheckBox1.Enabled = False
                Tab3_CheckBox2.Enabled = False
                Tab3_ComboBox3.Enabled = False
                Tab3_GroupBox1.Enabled = False
                Tab3_GroupBox2.Enabled = False

            Case 1 'iterative
                Tab3_ComboBox2.Enabled = True
                Tab3_TextBox1.Enabled = True
                Tab3_CheckBox1.Enabled = False
                Tab3_CheckBox2.Enabled = True
                Tab3_ComboBox3.Enabled = True
                Tab3_GroupBox1.Enabled = True
                Tab3_GroupBox2.Enabled = True

            Case 2 'direct
                Tab3_ComboBox2.Enabled = True
                Tab3_TextBox1.Enabled = True
                Tab3_CheckBox1.Enabled = True
                Tab3_CheckBox2.Enabled = True
                Tab3_ComboBox3.Enabled = True
                Tab3_GroupBox1.Enabled = True
                Tab3_GroupBox2.Enabled = True

        End Select
    End Sub

    ''' <summary>
    ''' Each speed choice disables the one text box it does not use, except best accuracy, which
    ''' enables both.
    ''' </summary>
    Private Sub Tab3_ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab3_ComboBox2.SelectedIndexChanged
        Select Case Tab3_ComboBox2.SelectedIndex
            Case 0 'best accuracy
                Tab3_TextBox2.Enabled = True
                Tab3_TextBox3.Enabled = True

            Case 1 'fast
                Tab3_TextBox2.Enabled = False
                Tab3_TextBox3.Enabled = True
            Case 2 'best robustness
                Tab3_TextBox2.Enabled = True
                Tab3_TextBox3.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Each choice leaves a single solver item, and setting Text to it makes that item the shown
    ''' choice. FCBI-C is the only path to AMG1.
    ''' </summary>
    Private Sub Tab4_ComboBox0_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab4_ComboBox0.SelectedIndexChanged
        Select Case Tab4_ComboBox0.SelectedIndex
            Case 0 'finite element
                Tab4_ComboBox1.Items.Clear()
                Tab4_ComboBox1.Items.Add("Sparse")
                Tab4_ComboBox1.Text = "Sparse"

            Case 1 'FCBI
                Tab4_ComboBox1.Items.Clear()
                Tab4_ComboBox1.Items.Add("Sparse")
                Tab4_ComboBox1.Text = "Sparse"

            Case 2 'FCBI-C
                Tab4_ComboBox1.Items.Clear()
                Tab4_ComboBox1.Items.Add("AMG1")
                Tab4_ComboBox1.Text = "AMG1"
        End Select

    End Sub

    ''' <summary>
    ''' Changes only the z-order, putting the chosen solver's group box in front. Both group boxes
    ''' stay enabled and OK_Click reads both.
    ''' </summary>
    Private Sub Tab4_ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab4_ComboBox1.SelectedIndexChanged
        Select Case Tab4_ComboBox1.Text
            Case "Sparse"
                Tab4_GroupBox1.BringToFront()
                Tab4_GroupBox2.SendToBack()
            Case "AMG1"
                Tab4_GroupBox1.SendToBack()
                Tab4_GroupBox2.BringToFront()
        End Select

    End Sub

    ''' <summary>
    ''' Before switching rows, this handler saves the text box values into the row last shown, then
    ''' loads the new row. For example, on row 0 the user types 0.3 and picks row 3: row 0 column 0
    ''' becomes 0.3, and the boxes show row 3.
    ''' </summary>
    Private Sub Tab4_GroupBox2_ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Tab4_GroupBox2_ComboBox1.SelectedIndexChanged
        'stores the current input and shows the requested one:
        Dim I As Integer = Tab4_GroupBox2_ComboBox1.SelectedIndex

        'keeps the values that the user already gave 
        outer_iteration_parameters(previousIndex_outer, 0) = Val(Tab4_GroupBox2a_TextBox2.Text)
        outer_iteration_parameters(previousIndex_outer, 1) = Val(Tab4_GroupBox2a_TextBox3.Text)
        outer_iteration_parameters(previousIndex_outer, 2) = Val(Tab4_GroupBox2a_TextBox4.Text)
        outer_iteration_parameters(previousIndex_outer, 3) = Val(Tab4_GroupBox2a_TextBox5.Text)
        outer_iteration_parameters(previousIndex_outer, 4) = Val(Tab4_GroupBox2a_TextBox6.Text)
        outer_iteration_parameters(previousIndex_outer, 5) = Val(Tab4_GroupBox2a_TextBox7.Text)
        outer_iteration_parameters(previousIndex_outer, 6) = Val(Tab4_GroupBox2a_TextBox8.Text)
        outer_iteration_parameters(previousIndex_outer, 7) = Val(Tab4_GroupBox2a_TextBox9.Text)
        outer_iteration_parameters(previousIndex_outer, 8) = Val(Tab4_GroupBox2a_TextBox10.Text)

        'show available values
        Tab4_GroupBox2a_TextBox2.Text = outer_iteration_parameters(I, 0).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2a_TextBox3.Text = outer_iteration_parameters(I, 1).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2a_TextBox4.Text = outer_iteration_parameters(I, 2).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2a_TextBox5.Text = outer_iteration_parameters(I, 3).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2a_TextBox6.Text = outer_iteration_parameters(I, 4).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2a_TextBox7.Text = outer_iteration_parameters(I, 5).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2a_TextBox8.Text = outer_iteration_parameters(I, 6).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2a_TextBox9.Text = outer_iteration_parameters(I, 7).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Tab4_GroupBox2a_TextBox10.Text = outer_iteration_parameters(I, 8).ToString(System.Globalization.CultureInfo.InvariantCulture)

        ' previousIndex_outer must always name the row currently on screen, or the next switch
        ' files the values under the wrong row.
        previousIndex_outer = I

    End Sub

End Class
