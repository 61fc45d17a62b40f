' Fills the analysis-settings dialog from the running FEMAP session when the form loads. It
' attaches to the FEMAP model, then works through a series of named user-data blocks. For each
' block it calls GetTitle and, only on FE_OK, reads the stored values in a fixed sequence and maps
' the stored keywords onto combo box text, check boxes, radio buttons and text boxes. Some stored
' choices also enable or disable controls on other tabs. The time-function list is filled before
' the last block, so that a stored function ID can be shown in the same "ID..title" form as the
' list entries.
Imports System.Math, System.IO, System.Globalization
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets en-US as the default culture for threads in the application, so number-to-text
        ' conversions that use this default write a period as the decimal separator. The many
        ' Double values copied into text boxes below depend on this.
        Dim culture As System.Globalization.CultureInfo = New CultureInfo("en-US")
        System.Globalization.CultureInfo.DefaultThreadCurrentCulture = culture
        System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = culture
        ' From here on, any runtime error is skipped and execution continues with the next
        ' statement. A read that fails leaves its variable at the default assigned in its Dim
        ' line, and the matching control then shows that default.
        On Error Resume Next
        Dim app As femap.model

        ' Attaches to an already running FEMAP instance. If none is found, Err.Number is nonzero
        ' and the handler leaves every control with its designer state.
        app = GetObject(, "femap.model")
        If Err.Number <> 0 Then Exit Sub
        Dim feFunction As femap.Function
        ' The same function object is used twice. First it walks all functions to fill
        ' Tab5_ComboBox4, then it looks up the stored restart function ID in the miscellaneous
        ' block.
        feFunction = app.feFunction

        Dim AppData As femap.UserData
        AppData = app.feUserData
        ' Get Variables from the Database
        Dim idof As Object
        idof = Nothing
        Dim rc As Integer
        rc = AppData.GetTitle("zalmeria_idof")
        ' Reads five longs into idof regardless of rc. Only the fifth element, idof(4), is used
        ' later, to set Tab2_CheckBox1 inside the flow-assumption block.
        AppData.ReadLongArray(5, idof)

        AppData = app.feUserData
        rc = AppData.GetTitle("zalmeria_analysis_type")
        ' A block is read only when GetTitle returns FE_OK. A block that was never saved
        ' leaves its controls as they are.
        If rc = femap.zReturnCode.FE_OK Then
            Dim analysis_type As String
            Dim integration_method As String = "EULER"
            Dim time_step As Double = "1.0"
            Dim adaptive_tstep As String = "NO"
            Dim coour_number As Double = 1.0E+20
            ' Reads are positional. Each Read call takes the next value in the block, so this
            ' sequence must match the order in which the values were written. Swapping two lines
            ' would put each value into the other's variable.
            AppData.ReadString(analysis_type)
            AppData.ReadString(integration_method)
            AppData.ReadDouble(time_step)
            AppData.ReadString(adaptive_tstep)
            AppData.ReadDouble(coour_number)
            ' A keyword that matches no Case leaves the combo box text as it was. The same holds
            ' for every Select Case below.
            Select Case analysis_type
                Case "STEADY-STATE"
                    Tab1_ComboBox1.Text = "Steady-State"
                Case "TRANSIENT"
                    Tab1_ComboBox1.Text = "Transient"
            End Select

            Tab1_ComboBox2.Text = integration_method

            Tab1_TextBox1.Text = time_step

            Select Case adaptive_tstep
                Case "NO"
                    Tab1_ComboBox3.Text = "None"
                Case "YES"
                    Tab1_ComboBox3.Text = "Courant Number"
            End Select

            Tab1_TextBox2.Text = coour_number


        End If


        AppData = app.feUserData
        rc = AppData.GetTitle("zalmeria_flow_assumption")
        If rc = femap.zReturnCode.FE_OK Then
            Dim flow_assumption As String = "General 3D"
            Dim incompressible As String = "NO"
            Dim turbulence As String = "NO"
            Dim thermal_model As String = "NO"
            Dim heat_generation As Integer
            Dim compute_radiation As String = "NO"
            Dim gravity_in_incomp As String = "NO"
            AppData.ReadString(flow_assumption)
            AppData.ReadString(incompressible)
            AppData.ReadString(turbulence)


            Select Case flow_assumption
                Case "General 3D"
                    Tab2_ComboBox1.Text = "General 3D"
                Case "2D in YZ"
                    Tab2_ComboBox1.Text = "2D (in YZ plane)"
                Case "No Flow"
                    Tab2_ComboBox1.Text = "No Flow"
            End Select

            ' Besides the label, the stored compressibility sets which controls are usable.
            ' Tab2_ComboBox4 (energy type) is enabled only for "LOW-SPEED-COMPRESSIBLE".
            ' Tab2_CheckBox1 is disabled only for "YES". The two Tab5 group boxes are disabled for
            ' "LOW-SPEED-COMPRESSIBLE" and "YES" and enabled for "NO" and "SLIGHTLY-COMPRESSIBLE".
            Select Case incompressible
                Case "NO"
                    Tab2_ComboBox2.Text = "Incompressible"

                    Tab2_CheckBox1.Enabled = True
                    Tab2_ComboBox4.Enabled = False

                    Tab5_GroupBox1.Enabled = True
                    Tab5_GroupBox2.Enabled = True
                Case "LOW-SPEED-COMPRESSIBLE"
                    Tab2_ComboBox2.Text = "Low Speed Compressible"

                    Tab2_CheckBox1.Enabled = True
                    Tab2_ComboBox4.Enabled = True

                    Tab5_GroupBox1.Enabled = False
                    Tab5_GroupBox2.Enabled = False
                Case "SLIGHTLY-COMPRESSIBLE"
                    Tab2_ComboBox2.Text = "Slightly Compressible"

                    Tab2_CheckBox1.Enabled = True
                    Tab2_ComboBox4.Enabled = False

                    Tab5_GroupBox1.Enabled = True
                    Tab5_GroupBox2.Enabled = True
                Case "YES"
                    Tab2_ComboBox2.Text = "High Speed Compressible"

                    Tab2_CheckBox1.Enabled = False
                    Tab2_ComboBox4.Enabled = False

                    Tab5_GroupBox1.Enabled = False
                    Tab5_GroupBox2.Enabled = False
            End Select


            ' "NO" (laminar) disables a set of fields across the four Tab4 segregated-solver group
            ' boxes. "KE" and "KW" enable the same set. Both cases change the same fields, so an
            ' unknown keyword leaves them in their designer state.
            Select Case turbulence
                Case "NO"
                    Tab2_ComboBox3.Text = "Laminar"

                    Tab4_GroupBox2a_TextBox5.Enabled = False
                    Tab4_GroupBox2a_TextBox6.Enabled = False

                    Tab4_GroupBox2b_TextBox5.Enabled = False
                    Tab4_GroupBox2b_TextBox6.Enabled = False

                    Tab4_GroupBox2c_CheckBox4.Enabled = False
                    Tab4_GroupBox2c_CheckBox5.Enabled = False

                    Tab4_GroupBox2d_TextBox2.Enabled = False
                    Tab4_GroupBox2d_TextBox3.Enabled = False
                    Tab4_GroupBox2d_TextBox4.Enabled = False

                Case "KE"
                    Tab2_ComboBox3.Text = "Turbulent K-Epsilon"

                    Tab4_GroupBox2a_TextBox5.Enabled = True
                    Tab4_GroupBox2a_TextBox6.Enabled = True

                    Tab4_GroupBox2b_TextBox5.Enabled = True
                    Tab4_GroupBox2b_TextBox6.Enabled = True

                    Tab4_GroupBox2c_CheckBox4.Enabled = True
                    Tab4_GroupBox2c_CheckBox5.Enabled = True

                    Tab4_GroupBox2d_TextBox2.Enabled = True
                    Tab4_GroupBox2d_TextBox3.Enabled = True
                    Tab4_GroupBox2d_TextBox4.Enabled = True

                Case "KW"
                    Tab2_ComboBox3.Text = "Turbulent K-Omega/SST"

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


            ' The box is checked when the fifth stored idof value is 0 and cleared for any other
            ' value.
            If idof(4) = 0 Then
                Tab2_CheckBox1.Checked = True
            Else
                Tab2_CheckBox1.Checked = False
            End If


            ' This read continues the same flow-assumption block after turbulence. The UI
            ' code above does not touch AppData, so the read position is unchanged.
            Dim energy_type As String = "HEAT-TRANSFER"
            AppData.ReadString(energy_type)
            Select Case energy_type
                Case "HEAT-TRANSFER"
                    Tab2_ComboBox4.Text = "Heat Transfer"
                Case "TOTAL-ENERGY"
                    Tab2_ComboBox4.Text = "Total Energy"
            End Select

            Dim compute_through As String = "NO"
            Dim give_heat_flux As String = "NO"
            Dim num_heat_flux As Integer = Nothing
            AppData.ReadString(compute_through)
            AppData.ReadString(give_heat_flux)
            AppData.ReadLong(num_heat_flux)

            ' Any stored value other than "NO" checks the box, including an empty string. The same
            ' rule applies to give_heat_flux just below.
            If compute_through = "NO" Then
                Tab2_CheckBox2.Checked = False
            Else
                Tab2_CheckBox2.Checked = True
            End If

            If give_heat_flux = "NO" Then
                Tab2_CheckBox3.Checked = False
            Else
                Tab2_CheckBox3.Checked = True
            End If

            ' Shown in the text box as the integer read from the block, or 0 if the read left the
            ' variable at its initial value.
            Tab2_TextBox1.Text = num_heat_flux

            Dim em_effect As String = "NO"
            AppData.ReadString(em_effect)

            ' Maps the stored two-letter code to the combo box label. This is the last value read
            ' from the flow-assumption block.
            Select Case em_effect
                Case "NO"
                    Tab2_ComboBox5.Text = "No Electro-Magnetic Effects"
                Case "CE"
                    Tab2_ComboBox5.Text = "Static Current Effects"
                Case "ES"
                    Tab2_ComboBox5.Text = "Electro-Static Effects"
            End Select


        End If

        AppData = app.feUserData
        rc = AppData.GetTitle("zalmeria_fsi")
        If rc = femap.zReturnCode.FE_OK Then
            Dim fsi As String = "NO"
            Dim algorithm As String = "ITERATIVE"
            Dim j As String = "FD"
            Dim num_inters As Integer = 15
            Dim conv_for_disp As String = "YES"
            Dim conv_for_force As String = "NO"
            Dim conv_for_temp As String = "NO"
            Dim force_error As Double = 0.01
            Dim disp_error As Double = 0.01
            Dim stiff_for_disp As Double = 1.0
            Dim stiff_for_force As Double = 1.0
            AppData.ReadString(fsi)
            AppData.ReadString(algorithm)
            AppData.ReadString(j)
            AppData.ReadLong(num_inters)
            AppData.ReadString(conv_for_disp)
            AppData.ReadString(conv_for_force)
            AppData.ReadString(conv_for_temp)
            AppData.ReadDouble(force_error)
            AppData.ReadDouble(disp_error)
            AppData.ReadDouble(stiff_for_disp)
            AppData.ReadDouble(stiff_for_force)


            ' When fsi is "NO", the combo shows "No" whatever algorithm holds. Only when FSI is on
            ' does the algorithm choose between iterative and direct coupling.
            If fsi = "NO" Then
                Tab3_ComboBox1.Text = "No"
            Else
                Select Case algorithm
                    Case "ITERATIVE"
                        Tab3_ComboBox1.Text = "Iterative Coupling"
                    Case "DIRECT"
                        Tab3_ComboBox1.Text = "Direct Coupling"
                End Select
            End If

            Select Case j
                Case "FD"
                    Tab3_ComboBox2.Text = "Force and Displacement"
                Case "DISPLACEMENT"
                    Tab3_ComboBox2.Text = "Displacement"
                Case "FORCE"
                    Tab3_ComboBox2.Text = "Force"
            End Select

            Tab3_TextBox1.Text = num_inters

            ' These two boxes are checked only for an exact "YES". Unlike the Tab2 check boxes,
            ' which test against "NO", any other value, including an empty string, clears them.
            If conv_for_disp = "YES" Then
                Tab3_CheckBox1.Checked = True
            Else
                Tab3_CheckBox1.Checked = False
            End If

            If conv_for_force = "YES" Then
                Tab3_CheckBox2.Checked = True
            Else
                Tab3_CheckBox2.Checked = False
            End If


            Select Case conv_for_temp
                Case "NO"
                    Tab3_ComboBox3.Text = "No Thermal Coupling"
                Case "YES"
                    Tab3_ComboBox3.Text = "Through Solid Domain in Fluid Model"
                Case "STANDARD"
                    Tab3_ComboBox3.Text = "Through Fluid-Structure Interface Boundary"
            End Select

            Tab3_TextBox2.Text = force_error
            Tab3_TextBox3.Text = disp_error
            Tab3_TextBox4.Text = stiff_for_disp
            Tab3_TextBox5.Text = stiff_for_force

        End If

        AppData = app.feUserData
        rc = AppData.GetTitle("zalmeria_solver")
        If rc = femap.zReturnCode.FE_OK Then
            Dim method_str As String = "YES"
            Dim P As String = "SPARSE"
            Dim num_increments As Integer = 15
            Dim solver_method As String = "NEWTON"
            Dim relax_factor As Double = 0.001
            Dim initial_time As Double = 0.5
            Dim final_time As Double = 0.0
            Dim min_subS As Double = 0.001
            Dim max_subS As Double = 1.0E+20
            AppData.ReadString(method_str)
            AppData.ReadString(P)
            AppData.ReadLong(num_increments)
            AppData.ReadString(solver_method)
            AppData.ReadDouble(relax_factor)
            AppData.ReadDouble(initial_time)
            AppData.ReadDouble(final_time)
            AppData.ReadDouble(min_subS)
            AppData.ReadDouble(max_subS)

            ' The stored value is a keyword, not a yes/no flag. "NO", "YES" and "CENTER" select
            ' three different element types.
            Select Case method_str
                Case "NO"
                    Tab4_ComboBox0.Text = "Finite Element"
                Case "YES"
                    Tab4_ComboBox0.Text = "FCBI Element"
                Case "CENTER"
                    Tab4_ComboBox0.Text = "FCBI-C Element"
            End Select

            Select Case P
                Case "SPARSE"
                    Tab4_ComboBox1.Text = "Sparse"
                Case "AMG1"
                    Tab4_ComboBox1.Text = "AMG1"
            End Select

            Tab4_GroupBox1_TextBox1.Text = num_increments

            ' Each radio button is set only on an exact match. Any other value selects neither,
            ' and the group keeps whatever button was checked before.
            If solver_method = "NEWTON" Then
                Tab4_GroupBox1_RadioButton1.Checked = True
            End If
            If solver_method = "SUBSTITUTION" Then
                Tab4_GroupBox1_RadioButton2.Checked = True
            End If

            Tab4_GroupBox1_TextBox2.Text = relax_factor
            Tab4_GroupBox1_TextBox3.Text = initial_time
            Tab4_GroupBox1_TextBox4.Text = final_time
            Tab4_GroupBox1_TextBox5.Text = min_subS
            Tab4_GroupBox1_TextBox6.Text = max_subS

        End If

        AppData = app.feUserData
        rc = AppData.GetTitle("zalmeria_segregated_solver")
        If rc = femap.zReturnCode.FE_OK Then
            Dim outerParameters_size As Integer = 999
            Dim param() As Double
            Dim i As Integer
            Dim j As Integer
            AppData.ReadLong(outerParameters_size)
            ' The block holds a flat list of 99 doubles, which is 11 rows by 9 columns. The list
            ' is stored column by column, so element (i, j) sits at index j*11+i. For example, row
            ' 2, column 3 comes from param(35).
            AppData.ReadDoubleArray(99, param)
            For i = 0 To 10
                For j = 0 To 8
                    ' outer_iteration_parameters keeps all 11 rows after loading, but only row 0
                    ' is copied into the Tab4_GroupBox2a text boxes below.
                    outer_iteration_parameters(i, j) = param(j * 11 + i)
                Next
            Next

            Tab4_GroupBox2a_TextBox1.Text = outerParameters_size
            Tab4_GroupBox2a_TextBox2.Text = outer_iteration_parameters(0, 0)
            Tab4_GroupBox2a_TextBox3.Text = outer_iteration_parameters(0, 1)
            Tab4_GroupBox2a_TextBox4.Text = outer_iteration_parameters(0, 2)
            Tab4_GroupBox2a_TextBox5.Text = outer_iteration_parameters(0, 3)
            Tab4_GroupBox2a_TextBox6.Text = outer_iteration_parameters(0, 4)
            Tab4_GroupBox2a_TextBox7.Text = outer_iteration_parameters(0, 5)
            Tab4_GroupBox2a_TextBox8.Text = outer_iteration_parameters(0, 6)
            Tab4_GroupBox2a_TextBox9.Text = outer_iteration_parameters(0, 7)
            Tab4_GroupBox2a_TextBox10.Text = outer_iteration_parameters(0, 8)


            Dim innerParameters_size As Integer = 1
            Dim innerparam() As Double

            AppData.ReadLong(innerParameters_size)
            ' The inner parameters follow the same pattern with 4 rows by 9 columns, which is 36
            ' doubles at index j*4+i. For example, row 1, column 2 comes from innerparam(9).
            AppData.ReadDoubleArray(36, innerparam)

            For i = 0 To 3
                For j = 0 To 8
                    ' As with the outer set, all 4 rows are kept in inner_iteration_parameters,
                    ' and only row 0 reaches the Tab4_GroupBox2b text boxes.
                    inner_iteration_parameters(i, j) = innerparam(j * 4 + i)
                Next
            Next

            Tab4_GroupBox2b_TextBox1.Text = innerParameters_size
            Tab4_GroupBox2b_TextBox2.Text = inner_iteration_parameters(0, 0)
            Tab4_GroupBox2b_TextBox3.Text = inner_iteration_parameters(0, 1)
            Tab4_GroupBox2b_TextBox4.Text = inner_iteration_parameters(0, 2)
            Tab4_GroupBox2b_TextBox5.Text = inner_iteration_parameters(0, 3)
            Tab4_GroupBox2b_TextBox6.Text = inner_iteration_parameters(0, 4)
            Tab4_GroupBox2b_TextBox7.Text = inner_iteration_parameters(0, 5)
            Tab4_GroupBox2b_TextBox8.Text = inner_iteration_parameters(0, 6)
            Tab4_GroupBox2b_TextBox9.Text = inner_iteration_parameters(0, 7)
            Tab4_GroupBox2b_TextBox10.Text = inner_iteration_parameters(0, 8)


            Dim velocity As String = "YES"
            Dim pressure As String = "YES"
            Dim temperature As String = "YES"
            Dim density As String = "YES"
            Dim radiation As String = "YES"
            Dim tke As String = "YES"
            Dim tkep As String = "YES"
            Dim omega As String = "YES"
            Dim omegap As String = "YES"

            AppData.ReadString(velocity)
            AppData.ReadString(pressure)
            AppData.ReadString(temperature)
            AppData.ReadString(density)
            AppData.ReadString(radiation)
            AppData.ReadString(tke)
            AppData.ReadString(tkep)
            AppData.ReadString(omega)
            AppData.ReadString(omegap)

            ' Each flag can only clear its check box. A stored "NO" unchecks it, and any other
            ' value leaves the box's current state untouched.
            If velocity = "NO" Then
                Tab4_GroupBox2c_CheckBox1.Checked = False
            End If
            If pressure = "NO" Then
                Tab4_GroupBox2c_CheckBox2.Checked = False
            End If
            If temperature = "NO" Then
                Tab4_GroupBox2c_CheckBox3.Checked = False
            End If
            If density = "NO" Then
                Tab4_GroupBox2c_CheckBox4.Checked = False
            End If
            If radiation = "NO" Then
                Tab4_GroupBox2c_CheckBox5.Checked = False
            End If
            If tke = "NO" Then
                Tab4_GroupBox2c_CheckBox6.Checked = False
            End If
            If tkep = "NO" Then
                Tab4_GroupBox2c_CheckBox7.Checked = False
            End If
            If omega = "NO" Then
                Tab4_GroupBox2c_CheckBox8.Checked = False
            End If
            If omegap = "NO" Then
                Tab4_GroupBox2c_CheckBox9.Checked = False
            End If

            Dim max_anti As Double = 1.0E+8
            Dim min_p As Double = 1.0E-14
            Dim tol2 As Double = 0.00000001
            Dim max_V As Double = 100000.0

            ' These four values are the last ones read from the segregated-solver block, and they
            ' follow the nine flags.
            AppData.ReadDouble(max_anti)
            AppData.ReadDouble(min_p)
            AppData.ReadDouble(tol2)
            AppData.ReadDouble(max_V)

            Tab4_GroupBox2d_TextBox1.Text = max_anti
            Tab4_GroupBox2d_TextBox2.Text = min_p
            Tab4_GroupBox2d_TextBox3.Text = tol2
            Tab4_GroupBox2d_TextBox4.Text = max_V

        End If

        ' Next advances through all functions in the model. Only time functions are added, each as
        ' "ID..title". This runs whether or not any user-data block exists, and it must come
        ' before the miscellaneous block, whose restart function lookup matches this format.
        While feFunction.Next() = femap.zReturnCode.FE_OK
            Select Case feFunction.type
                Case femap.zFunctionType.FTB_TIME
                    Tab5_ComboBox4.Items.Add(feFunction.ID & ".." & feFunction.title)
            End Select
        End While

        AppData = app.feUserData
        rc = AppData.GetTitle("zalmeria_miscellaneous")

        If rc = femap.zReturnCode.FE_OK Then
            Dim free_surface As String = "NO"
            Dim level_set As Integer = 1
            Dim max_itera As Integer = 15
            Dim tol3 As Double = 0.000001

            AppData.ReadString(free_surface)
            AppData.ReadLong(level_set)
            AppData.ReadLong(max_itera)
            AppData.ReadDouble(tol3)

            Select Case free_surface
                Case "NO"
                    Tab5_ComboBox1.Text = "No"
                Case "YES"
                    Tab5_ComboBox1.Text = "Yes"
                Case "CAVITATION"
                    Tab5_ComboBox1.Text = "With Cavitation"
            End Select

            ' level_set is an Integer compared with string cases. With implicit conversion, the
            ' values 1 and 2 are shown, and any other number leaves the combo text unchanged.
            Select Case level_set
                Case "1"
                    Tab5_ComboBox2.Text = "1"
                Case "2"
                    Tab5_ComboBox2.Text = "2"
            End Select

            Tab5_TextBox1.Text = max_itera

            Tab5_TextBox2.Text = tol3

            Dim nonlinear_rheology As String = "ORIGINAL"
            AppData.ReadString(nonlinear_rheology)

            ' "ORIGINAL" selects the first radio button. Any other stored value, including an
            ' empty string, selects the second.
            If nonlinear_rheology = "ORIGINAL" Then
                Tab5_RadioButton1.Checked = True
            Else
                Tab5_RadioButton2.Checked = True
            End If

            Dim rst_step_type As String = "NODE"
            Dim rst_total_time As Double = 0.0
            Dim rst_id_of_func As Integer = 0
            Dim max_normal As Integer = 0
            AppData.ReadString(rst_step_type)
            AppData.ReadDouble(rst_total_time)
            AppData.ReadLong(rst_id_of_func)
            AppData.ReadLong(max_normal)

            Select Case rst_step_type
                Case "NODE"
                    Tab5_ComboBox3.Text = "Node"
                Case "MODEL"
                    Tab5_ComboBox3.Text = "Model"
            End Select

            Tab5_TextBox4.Text = rst_total_time

            ' If the stored ID names an existing function, the combo text becomes "ID..title" and
            ' matches a list entry; for example, ID 3 titled Ramp gives "3..Ramp". Otherwise only
            ' the bare number is shown.
            If feFunction.Get(rst_id_of_func) = femap.zReturnCode.FE_OK Then
                Tab5_ComboBox4.Text = feFunction.ID & ".." & feFunction.title
            Else
                Tab5_ComboBox4.Text = rst_id_of_func
            End If
            Tab5_TextBox3.Text = max_normal

            ' Read last in the block, after max_normal.
            Dim check_dir As String = "YES"
            AppData.ReadString(check_dir)
            ' The box is checked only for an exact "YES". Any other stored value clears it.
            If check_dir = "YES" Then
                Tab5_CheckBox1.Checked = True
            Else
                Tab5_CheckBox1.Checked = False
            End If

        End If

    End Sub

End Class
