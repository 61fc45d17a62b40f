''' <summary>
''' Writes the master control and solution-control section of a solver input deck from module-level
''' settings. It first calls six settings routines, then turns the analysis selector into an
''' analysis type, automatic-stepping mode and stabilization values, and reads an FSI flag stored in
''' the model as user data. It then writes a fixed sequence of keyword blocks, each ending with an
''' "*" line: master line, analysis-specific blocks, load-displacement control, TMC blocks, time
''' step tables, save steps, kinematics, mass, damping, solver, automatic stepping, iteration,
''' tolerances and diagnostics. For restart runs it finally writes the restart file name back into
''' the model as user data titled "restart_analysis".
''' </summary>
Module MelvarelControlData
    Sub control_data()
        ' These defaults are what reach the MASTER line for MELVAREL-T, MELVAREL-F and analysis
        ' codes 2 to 4, because those branches never assign analysis_type's companions
        ' automatic_type and stab.
        Dim analysis_type As String = "STATIC"
        Dim automatic_type As String = "OFF"
        Dim step_time As Integer
        Dim entry As femap.UserData
        Dim fsi_yn As String
        Dim restart_freq_string As String
        Dim rc As Integer
        Dim first_step As Integer
        Dim stab As String = "NO"
        Dim i As Integer
        ' The 1e-10 default is written as STABFACTOR for every case except analysis 0 and 1, which
        ' replace it with the static or implicit setting.
        Dim stab_factor As Double = 0.0000000001
        Dim lcstep As String
        Dim fsi_integer As Integer
        Dim fsi_label As Integer
        Dim node_count As Integer
        Dim point_ldc As femap.Point
        Dim node_ids As Object

        Dim OP2ERCS_flag As String
        Dim restart_entry As femap.UserData

        Call melvarel_analysis_settings()                          'melvarel control settings
        Call melvarel_general_settings()                           'general settings for master control
        Call melvarel_nonlinear_solution_settings()                'settings for nonlinear convergence
        Call melvarel_model_settings()
        Call melvarel_tmc_settings()                               'settings for tmc analysis
        Call melvarel_output_req()

        '--------------------------------------------------------------------------------------------------------
        '---------------------------------- CODES FOR MELVAREL, MELVAREL-T, MELVAREL-F -----------------------------------
        '--------------------------------------------------------------------------------------------------------

        '------------- MASTER CONTROL -------------
        Select Case feprogram
            ' Only the structural program maps the analysis selector; the thermal and CFD branches
            ' below assign nothing.
            Case "MELVAREL"                                     'for structural module

                ' Codes 0 to 5 are handled; any other value leaves the STATIC, OFF, NO defaults in
                ' place.
                Select Case analysis
                    Case 0                                  'for static analysis
                        analysis_type = "STATIC"
                        automatic_type = automatic_statics
                        stab = stabilize_statics
                        stab_factor = stabfactor_statics

                    Case 1                                  'static for direct-integration analysis
                        analysis_type = "DYNAMIC-DIRECT-INTEGRATION"
                        automatic_type = automatic_implicit
                        stab = stabilize_implicit
                        stab_factor = stabfactor_implicit

                    Case 2                          'central difference method
                        analysis_type = "DYNAMIC-DIRECT-INTEGRATION"        'for central difference method
                        ' method is shared, not local, and is written later in the ANALYSIS
                        ' DYNAMIC-DIRECT-INTEGRATION line; case 1 does not set it, so that line
                        ' then carries whatever value method already holds.
                        method = "CENTRAL-DIFFERENCE"

                    Case 3                          'frequencies
                        analysis_type = "FREQUENCIES"

                    Case 4                          'modal-transient
                        analysis_type = "MODAL-TRANSIENT"

                    Case 5                          'loading-displacement-curve
                        analysis_type = "STATIC"
                        ' LDC is written as AUTOMATIC=LDC on the master line, and analysis = 5
                        ' also triggers the AUTOMATIC LOAD-DISPLACEMENT block further down.
                        automatic_type = "LDC"
                End Select

            ' With no assignments here, a thermal or CFD export gets ANALYSIS=STATIC and
            ' AUTOMATIC=OFF on its master line.
            Case "MELVAREL-T"                                  'for thermal module

            Case "MELVAREL-F"                                  'for cfd module


        End Select

        '------------- FSI control -------------
        fsi_yn = "NO"
        ' The FSI flag is looked up as a user-data entry titled "fsi_data" in the open model.
        entry = main.App.feUserData                                       'interrogate model for entity
        fsi_integer = entry.GetTitle("fsi_data")                          'read the entity from model
        entry.ReadLong(fsi_label)                                         'read the integer fsi label
        ' Both checks are needed: GetTitle must find the entry, and the stored integer must be
        ' positive; a missing entry leaves fsi_label at its Integer default of 0.
        If fsi_integer = femap.zReturnCode.FE_OK And fsi_label > 0 Then   'read successful
            fsi_yn = "YES"
            ' automatic_type was already copied from these globals above, so these writes do not
            ' change AUTOMATIC= on the master line; they do switch on the ATS blocks further down,
            ' which test the globals directly.
            automatic_statics = "ATS"                                   'change the automatic time stepping - static analysis
            automatic_implicit = "ATS"                                  'change the automatic time stepping - implicit analysis
        Else
            fsi_yn = "NO"
        End If

        '------------- command for the frequency of restart data is stored --------------------------------------------------------
        restart_freq_string = "DEFAULT"
        ' A restart frequency of zero is written as IRINT=DEFAULT rather than as the number.
        If restart_freq = 0 Then
            restart_freq_string = "DEFAULT"
        Else
            ' VB's Str keeps a leading space for non-negative values, so restart_freq = 5 is
            ' written as "IRINT= 5".
            restart_freq_string = Str(restart_freq)
        End If

        '------------- command for opting the format of the output besides HTML file------------------------------------------------------
        OP2ERCS_flag = "ELEMENT"
        ' Only the OP2 result format selects MATERIAL; every other value of output_results keeps
        ' ELEMENT.
        If output_results = "OP2" Then
            OP2ERCS_flag = "MATERIAL"
        End If

        '------------- Begin by writing comment for master control ----------------------------------------------------------
        w.WriteLine("* MASTER CONTROL")
        w.WriteLine("*")
        ' The six idof entries are joined with no separator, so idof = {1, 1, 1, 0, 0, 0} is
        ' written as IDOF=111000.
        w.WriteLine("MASTER ANALYSIS=" & analysis_type & " MODEX=" & execution_mode & " TSTART=" & start_time & " IDOF=" & idof(0) & idof(1) & idof(2) & idof(3) & idof(4) & idof(5) & " IPOSIT=" & iposit & ",")
        ' Each continuation line of the MASTER command ends with a comma; only the last line, with
        ' OP2ERCS, ends without one, which closes the command.
        w.WriteLine("       REACTIONS=" & reactions & " FSINTERACTION=" & fsi_yn & " IRINT=" & restart_freq_string & " SHELLNDOF=" & shellndof & " AUTOMATIC=" & automatic_type & ",")
        w.WriteLine("       SOLVER=" & solver & " STIFFNESS-FACTOR=" & stiffness_factor & " STABILIZE=" & stab & ",")
        w.WriteLine("       STABFACTOR=" & stab_factor & " BOLTSTEP=" & bolt_step & " EXTEND-SSCURVE=" & extend_sscurve & " CONVERT-SSVAL=" & convert_ssval & ",")
        w.WriteLine("       IRSTEPS=" & restart_irsteps & " RESULTS=" & output_results & " TMC-MODEL=" & tmc_model & " OP2ERCS=" & OP2ERCS_flag)
        w.WriteLine("*")

        '------------- ANALYSIS -------------
        '------------- dynamic direct analysis -------------
        If analysis_type = "DYNAMIC-DIRECT-INTEGRATION" Then
            w.WriteLine("ANALYSIS DYNAMIC-DIRECT-INTEGRATION METHOD=" & method & " DELTA=" & delta & " ALPHA=" & alpha & " GAMMA=" & gamma & ",")
            w.WriteLine("         TIMESTEP=" & timestep_explicit & " NCRSTEP=" & ncrstep & " CRSTEP=" & crstep & " MASS-SCALE=" & mass_scale & " DTMIN1=" & dtmin1 & " DTMIN2=" & dtmin2)
            w.WriteLine("*")
        End If

        '------------- frequencies -------------
        If analysis_type = "FREQUENCIES" Then
            w.WriteLine("FREQUENCIES METHOD=" & method_freq & " NEIGEN=" & neigen_freq & " NMODE=" & nmode_freq & " IPRINT=" & iprint_freq & ",")
            w.WriteLine("            RIGID-BODY=" & rigid_body_freq & " RSHIFT=" & rshift_freq & " CUTOFF=" & cutoff_freq & " NITEMM=" & nitemm_freq & ",")
            w.WriteLine("            NVECTOR=" & nvector_freq & " ACCELERATE=" & accelerate_freq & " TOLERANCE=" & tolerance_freq & ",")
            w.WriteLine("            STARTTYPE=" & start_type_freq & " NSTVECT=" & nstvect_freq & " INTERVAL=" & interval_freq & " FMIN=" & fmin_freq & ",")
            w.WriteLine("            FMAX=" & fmax_freq & " MODALSTRESSES=" & modal_stresses_freq & " NSHIFT=" & nshift_freq & " NSHIFT-BLOCK=" & nshift_block_freq)
            w.WriteLine("*")
        End If

        '------------- modal transient -------------
        If analysis_type = "MODAL-TRANSIENT" Then
            ' When mode-superposition frequencies are computed in the same run, the FREQUENCIES
            ' block is written ahead of the ANALYSIS MODAL-TRANSIENT line; otherwise only the
            ' ANALYSIS line is written.
            If frequencies_mode_superposition = "YES" Then
                w.WriteLine("FREQUENCIES METHOD=" & method_freq & " NEIGEN=" & neigen_freq & " NMODE=" & nmode_freq & " IPRINT=" & iprint_freq & ",")
                w.WriteLine("            RIGID-BODY=" & rigid_body_freq & " RSHIFT=" & rshift_freq & " CUTOFF=" & cutoff_freq & " NITEMM=" & nitemm_freq & ",")
                w.WriteLine("            NVECTOR=" & nvector_freq & " ACCELERATE=" & accelerate_freq & " TOLERANCE=" & tolerance_freq & ",")
                w.WriteLine("            STARTTYPE=" & start_type_freq & " NSTVECT=" & nstvect_freq & " INTERVAL=" & interval_freq & " FMIN=" & fmin_freq & ",")
                w.WriteLine("            FMAX=" & fmax_freq & " MODALSTRESSES=" & modal_stresses_freq & " NSHIFT=" & nshift_freq & " NSHIFT-BLOCK=" & nshift_block_freq)
                w.WriteLine("*")
                w.WriteLine("ANALYSIS MODAL-TRANSIENT NMODES=" & nmodes_mode_superposition & " FREQUENCIES=" & frequencies_mode_superposition)
                w.WriteLine("*")
            Else
                w.WriteLine("ANALYSIS MODAL-TRANSIENT NMODES=" & nmodes_mode_superposition & " FREQUENCIES=" & frequencies_mode_superposition)
                w.WriteLine("*")
            End If
        End If

        ' This tests the analysis selector directly, not analysis_type, so the block depends only
        ' on analysis being 5.
        If (analysis = 5) Then
            '------------- loading-displacement curve -------------
            If (LDC_type = "Point") Then
                point_ldc = main.App.fePoint
                node_ids = Nothing
                rc = point_ldc.Get(LDC_label)
                ' On a missing point, or on a point with no nodes below, only an error message is
                ' shown; no AUTOMATIC LOAD-DISPLACEMENT block is written and the export carries
                ' on.
                If rc <> femap.zReturnCode.FE_OK Then
                    main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, "The Specified Point " & LDC_label & " in Collapse Analysis Settings Does Not Exist.")
                Else
                    ' node_ids receives the IDs of the nodes attached to the point. Only the first one
                    ' is written as the control node.
                    rc = point_ldc.Nodes(node_count, node_ids)
                    If (rc <> femap.zReturnCode.FE_OK) Then
                        main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No Nodes Were Attached To the Point " & LDC_label & " in Collapse Analysis Settings.")
                    Else
                        w.WriteLine("AUTOMATIC LOAD-DISPLACEMENT DOF=" & LDC_DOF & " DISPLACEMENT=" & LDC_disp & " ALPHA=" & LDC_alpha & ",")
                        w.WriteLine("          DISPMAX=" & LDC_dismax & " CONTINUE=" & LDC_continue & " RPRINT=" & LDC_rprint & " TYPE=NODE,")
                        w.WriteLine("          NODE=" & node_ids(0) & " SUBDIVISIONS=" & LDC_subdivision & " TEMPERATURE=" & LDC_temp)
                        w.WriteLine("*")
                    End If
                End If
            Else
                w.WriteLine("AUTOMATIC LOAD-DISPLACEMENT DOF=" & LDC_DOF & " DISPLACEMENT=" & LDC_disp & " ALPHA=" & LDC_alpha & ",")
                w.WriteLine("          DISPMAX=" & LDC_dismax & " CONTINUE=" & LDC_continue & " RPRINT=" & LDC_rprint & " TYPE=NODE,")
                w.WriteLine("          NODE=" & LDC_label & " SUBDIVISIONS=" & LDC_subdivision & " TEMPERATURE=" & LDC_temp)
                w.WriteLine("*")
            End If
        End If


        '------------- TMC/TEMPERATURE Control -------------
        lcstep = "DEFAULT"
        ' The TMCSTEP table is written before TMC-CONTROL so its TSTEP-NAME can point to it;
        ' otherwise lcstep stays DEFAULT, naming the table written after the TMC blocks. It is
        ' written whenever SPECIFIED is set, even if tmc_model is "NO".
        If tmc_time_step = "SPECIFIED" Then
            w.WriteLine("TIMESTEP NAME=TMCSTEP")
            w.WriteLine("CLEAR")
            ' Rows run from index 0 to tmc_step_number_count - 1; a count of 0 leaves the table
            ' with only its NAME and CLEAR lines.
            For i = 0 To tmc_step_number_count - 1
                w.WriteLine(tmc_step_number(i) & " " & tmc_step_magnitude(i))
            Next i
            w.WriteLine("*")
            lcstep = "TMCSTEP"
        End If

        ' TMC-CONTROL and TMC-ITERATION are both written only when a TMC model is selected.
        If tmc_model <> "NO" Then
            w.WriteLine("TMC-CONTROL ANALYSIS=" & tmc_analysis & " TIMESTEP=" & tmc_time_step & " TSTEP-NAME=" & lcstep & ",")
            w.WriteLine("            AUTOMATIC=" & tmc_ats & " SOLVER=" & tmc_solver & " HEAT-MATRIX=" & tmc_heat_matrix & ",")
            w.WriteLine("            METHOD=" & tmc_method & " MAXSUBD=" & tmc_max_sub & " ALPHA=" & tmc_alpha & " GAMMA=" & tmc_gamma & ",")
            w.WriteLine("            TSTART=" & tmc_start_time & " TEMP-CUTOFF=" & tmc_temp_cutoff & " CUTOFF=" & tmc_cutoff & " TEMP-RELAX=" & tmc_temp_relax & ",")
            w.WriteLine("            HEAT-RELAX=" & tmc_heat_relax & " RIGIDLINK=" & tmc_rigidlink & " TEMP-INTERPOLATION=" & tmc_temp_interpolation)
            w.WriteLine("*")
        End If

        If tmc_model <> "NO" Then
            w.WriteLine("TMC-ITERATION METHOD=" & tmc_ite_method & " MAX-ITERATIONS=" & tmc_max_ite & " STEP-REFORMING=" & tmc_step_reform & ",")
            w.WriteLine("              STEP-EQUILIBRIUM=" & tmc_step_equil & " RTOL=" & tmc_rtol & " TMCTOL=" & tmc_tol & " LINE-SEARCH=" & tmc_line_search)
            w.WriteLine("*")
        End If

        ' The iterative TMC solver parameters are written only when TMC is on and its solver is
        ' anything but SPARSE.
        If tmc_model <> "NO" And tmc_solver <> "SPARSE" Then
            w.WriteLine("TMC-SOLVER ITERATIVE MAX-ITERATIONS=" & tmc_solver_ite & " EPSIA=" & tmc_solver_epsia & " EPSIB=" & tmc_solver_epsib & ",")
            w.WriteLine("           EPSII=" & tmc_solver_epsii & " SHIFT=" & tmc_solver_shift)
            w.WriteLine("*")
        End If


        '-------------for default time step -------------
        w.WriteLine("TIMESTEP NAME=DEFAULT")
        w.WriteLine("CLEAR")
        For i = 0 To time_step_count - 1
            w.WriteLine(time_step(i) & " " & time_increment(i))
        Next i

        w.WriteLine("*")

        '------------- for nodal & element results -------------
        w.WriteLine("NODESAVE-STEPS")
        ' The first save block starts at output_interval(0) and ends at time_step(0). This line
        ' and the ones below read index 0 even when time_step_count is 0, so both arrays need an
        ' element 0.
        w.WriteLine("1 " & output_interval(0) & " " & time_step(0) & " " & output_interval(0))

        first_step = 0
        ' Each row is block number, first saved step, last step of the block and save interval,
        ' with steps counted cumulatively. For time_step = {10, 20} and output_interval = {2, 5},
        ' row 1 is "1 2 10 2" and row 2 is "2 15 30 5". first_step must be computed before step_time is
        ' advanced, because it is the previous block's end plus the new interval.
        step_time = time_step(0)
        For i = 1 To time_step_count - 1
            first_step = step_time + output_interval(i)
            step_time = step_time + time_step(i)
            w.WriteLine(i + 1 & " " & first_step & " " & step_time & " " & output_interval(i))
        Next i

        w.WriteLine("*")

        ' Element saving uses the same arithmetic as nodal saving, so both lists name the same
        ' steps; step_time is restarted from time_step(0) because the nodal loop left it at the
        ' total step count.
        w.WriteLine("ELEMSAVE-STEPS")
        w.WriteLine("1 " & output_interval(0) & " " & time_step(0) & " " & output_interval(0))

        first_step = 0
        step_time = time_step(0)
        For i = 1 To time_step_count - 1
            first_step = step_time + output_interval(i)
            step_time = step_time + time_step(i)
            w.WriteLine(i + 1 & " " & first_step & " " & step_time & " " & output_interval(i))
        Next i

        w.WriteLine("*")

        '------------- kinematics -------------
        w.WriteLine("KINEMATICS DISPLACEMENTS=" & displacement & " STRAINS=" & strain & " UL-FORMULATION=" & ul_formulation & ",")
        w.WriteLine("           INCOMPATIBLE-MODES=" & incompatible_modes)
        w.WriteLine("*")

        '------------- mass matrix -------------
        w.WriteLine("MASS-MATRIX TYPE=" & mass_matrix)
        w.WriteLine("*")

        '------------- damping -------------
        w.WriteLine("RAYLEIGH-DAMPING ALPHA=" & rayleigh_damping_alpha & " BETA=" & rayleigh_damping_beta)
        w.WriteLine("*")

        '------------- solver information -------------
        If solver = "3D-ITERATIVE" Or solver = "MULTIGRID" Or solver = "ITERATIVE" Then
            w.WriteLine("SOLVER ITERATIVE MAX-ITERATIONS=" & solver_ite & " EPSIA=" & solver_epsia & " EPSIB=" & solver_epsib & " EPSII=" & solver_epsii & " SHIFT=" & solver_shift)
            w.WriteLine("*")
        End If


        '------------- analysis information -------------
        ' for static analysis with automatic time-stepping
        If analysis_type = "STATIC" And automatic_statics = "ATS" Then
            ' RESFAC takes resfac1 and LSMASSF takes resfac2.
            w.WriteLine("AUTOMATIC TIME-STEPPING MAXSUBD=" & max_subdivision_statics & " DTMAX=" & dtmax_statics & " DIVFAC=" & divfac_statics & " RESTORE=" & restore_statics & " RESPS=" & resps & " RESFAC=" & resfac1 & " LSMASSF=" & resfac2)
            w.WriteLine("*")
        End If

        ' for dynamic analysis, such as melvarel-trbdf-2 and central difference with automatic time-stepping
        If analysis_type = "DYNAMIC-DIRECT-INTEGRATION" And automatic_implicit = "ATS" Then
            ' Unlike the static block, the implicit ATS block has no RESPS, RESFAC or LSMASSF
            ' entries.
            w.WriteLine("AUTOMATIC TIME-STEPPING MAXSUBD=" & max_subdivision_implicit & " DTMAX=" & dtmax_implicit & " DIVFAC=" & divfac_implicit & " RESTORE=" & restore_implicit)
            w.WriteLine("*")
        End If

        ' for static analysis with automatic total-load-application
        If analysis_type = "STATIC" And automatic_statics = "TLA" Then
            ' Plain TLA writes only step count, iteration limit and displacement factor.
            w.WriteLine("AUTOMATIC TOTAL-LOAD-APPLICATION NSTEPS=" & nsteps & " MAXITE=" & maxite & " MAXDISPF=" & maxdispf)
            w.WriteLine("*")
        End If

        ' for static analysis with automatic total-load-application and stabilization
        If analysis_type = "STATIC" And automatic_statics = "TLA-S" Then
            ' TLA-S repeats the TLA line with a trailing comma and adds a second line of
            ' stabilization and damping factors.
            w.WriteLine("AUTOMATIC TOTAL-LOAD-APPLICATION NSTEPS=" & nsteps & " MAXITE=" & maxite & " MAXDISPF=" & maxdispf & ",")
            w.WriteLine("          STABF=" & stabf & " LSDAMPF=" & lsdampf & " LSMASSF=" & lsmassf & " CTDAMPF=" & ctdampf)
            w.WriteLine("*")
        End If

        '------------- nonlinear convergency -------------
        w.WriteLine("ITERATION METHOD=" & iteration_scheme & " LINE-SEARCH=" & line_search & " MAX-ITERATIONS=" & max_iteration & ",")
        w.WriteLine("          PLASTIC-ALGORITHM=" & plastic_algorithm)
        w.WriteLine("*")

        ' Each criterion writes only the tolerances it uses: ENERGY writes ETOL; EF writes ETOL
        ' with RTOL and the force norms; ED writes ETOL with DTOL and the displacement norms;
        ' FORCE writes RTOL without ETOL; DISPLACEMENT writes DTOL without ETOL. Any other value
        ' writes no TOLERANCES block.
        Select Case convergence_criterion
            Case "ENERGY"
                w.WriteLine("TOLERANCES ITERATION CONVERGENCE=" & convergence_criterion & " ETOL=" & etol & " RCTOL=" & rctol & ",")
                w.WriteLine("                     STOL=" & line_search_convergence_tolerance & " RCONSM=" & rconsm & " ENLSTH=" & line_search_energy_threshold & ",")
                w.WriteLine("                     LSLOWER=" & line_search_lower_bound & " LSUPPER=" & line_search_upper_bound & " MAXDISP=" & max_disp)
                w.WriteLine("*")

            Case "EF"
                w.WriteLine("TOLERANCES ITERATION CONVERGENCE=" & convergence_criterion & " ETOL=" & etol & " RTOL=" & rtol & ",")
                w.WriteLine("                     RNORM=" & rnorm & " RMNORM=" & rmnorm & " RCTOL=" & rctol & ",")
                w.WriteLine("                     STOL=" & line_search_convergence_tolerance & " RCONSM=" & rconsm & ",")
                w.WriteLine("                     ENLSTH=" & line_search_energy_threshold & " LSLOWER=" & line_search_lower_bound & " LSUPPER=" & line_search_upper_bound & " MAXDISP=" & max_disp)
                w.WriteLine("*")

            Case "ED"
                w.WriteLine("TOLERANCES ITERATION CONVERGENCE=" & convergence_criterion & " ETOL=" & etol & " RCTOL=" & rctol & ",")
                w.WriteLine("                     DTOL=" & dtol & " DNORM=" & dnorm & " DMNORM=" & dmnorm & ",")
                w.WriteLine("                     STOL=" & line_search_convergence_tolerance & " RCONSM=" & rconsm & ",")
                w.WriteLine("                     ENLSTH=" & line_search_energy_threshold & " LSLOWER=" & line_search_lower_bound & " LSUPPER=" & line_search_upper_bound & " MAXDISP=" & max_disp)
                w.WriteLine("*")

            Case "FORCE"
                w.WriteLine("TOLERANCES ITERATION CONVERGENCE=" & convergence_criterion & " RTOL=" & rtol & ",")
                w.WriteLine("                     RNORM=" & rnorm & " RMNORM=" & rmnorm & " RCTOL=" & rctol & ",")
                w.WriteLine("                     STOL=" & line_search_convergence_tolerance & " RCONSM=" & rconsm & ",")
                w.WriteLine("                     ENLSTH=" & line_search_energy_threshold & " LSLOWER=" & line_search_lower_bound & " LSUPPER=" & line_search_upper_bound & " MAXDISP=" & max_disp)
                w.WriteLine("*")

            Case "DISPLACEMENT"
                w.WriteLine("TOLERANCES ITERATION CONVERGENCE=" & convergence_criterion & " RCTOL=" & rctol & ",")
                w.WriteLine("                     DTOL=" & dtol & " DNORM=" & dnorm & " DMNORM=" & dmnorm & ",")
                w.WriteLine("                     STOL=" & line_search_convergence_tolerance & " RCONSM=" & rconsm & ",")
                w.WriteLine("                     ENLSTH=" & line_search_energy_threshold & " LSLOWER=" & line_search_lower_bound & " LSUPPER=" & line_search_upper_bound & " MAXDISP=" & max_disp)
                w.WriteLine("*")
        End Select

        ' The DIAGNOSTICS line is written only when both the solution and the contact setting
        ' differ from NONE.
        If diagnostics_solution <> "NONE" And diagnostics_contact <> "NONE" Then
            w.WriteLine("DIAGNOSTICS SOLUTION=" & diagnostics_solution & " CONTACT=" & diagnostics_contact)
            w.WriteLine("*")
        End If

        '------------- restart from a prevoisly completed analysis -------------
        If execution_mode = "RESTART" And restart_from_file = True Then
            restart_entry = main.App.feUserData
            restart_entry.WriteString(restart_file)
            restart_entry.PutTitle("restart_analysis")
        End If
    End Sub
End Module
