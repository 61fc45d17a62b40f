Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math
Partial Module BelveNo

    ''' <summary>
    ''' Translates the model open in the femap session into one solver input file, model_name.in
    ''' under path_name, written in a single pass through w. The order is: header and batch or
    ''' interactive controls, the settings read from the Zalmeria and BelveNo modules, time and save
    ''' steps, coordinate systems, nodes, materials, EGROUP element groups, time functions, and the
    ''' active load set. After those come boundary conditions, removal of unreferenced functions,
    ''' initial conditions, an optional extra input file, and closing commands. Set names and
    ''' counters from the load pass (fid, lid, nodeset, napply, ftarray) are handed to the later
    ''' routines, so the call order below cannot be changed freely.
    ''' </summary>
    Sub belveno(ByVal path_name As String, ByVal model_name As String, ByVal heading As String, ByVal interactive_mode As Boolean, ByVal t0 As Double)


        ' Used only by the plane check on the first element of a two-dimensional model; every
        ' element written to the file is read through elem and its GetAllArray arrays instead.
        Dim ielm As femap.Elem
        ' The application stays locked until feAppUnlock at the end of this Sub.
        Dim lockApp As Boolean = True
        If lockApp Then
            App.feAppLock()
        End If
        ' Sets en-US as the default thread culture for the application domain, which formats
        ' numbers with a period as the decimal separator in CStr and composite formats.
        Dim cultureInfo1 As System.Globalization.CultureInfo = _
           New System.Globalization.CultureInfo("en-US")
        System.Globalization.CultureInfo.DefaultThreadCurrentCulture = cultureInfo1
        System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = cultureInfo1


        ' cncount counts nodes as they are written and drives the every-1000 progress message.
        ' numr receives the return codes of the femap calls. count tallies the model coordinate
        ' systems written after the two fixed ones.
        Dim cncount, numr, count As Integer


        Dim cflag As Integer
        ' The CSys object works as a cursor: each Next moves it to the following system in the
        ' model, and its properties then describe that system.
        Dim csys As femap.CSys

        ' origin and matri are typed Object so the CSys properties can hand back their arrays;
        ' they are read by index when each SYSTEM command is written and released after the loop.
        Dim origin As Object
        Dim matri As Object
        Dim typestr As String

        Dim node As femap.Node
        Dim inodecount As Integer
        ' These Object variables receive the arrays that node.GetAllArray fills. Each is indexed
        ' by the node's position in the returned list, not by its ID, so position i of NodeId and
        ' NumDOF describe the same node.
        Dim NodeId, Nx, Ny, Nz As Object
        Dim Nvs, Ntps As Object
        ' NumDOF is read per node to decide which list positions are recorded in
        ' SelectedArrayNodes; DOFid is passed to the call but not read afterwards.
        Dim NumDOF As Object
        Dim DOFid As Object
        Dim j As Integer
        ' before and after hold the first saved step and the running step total for each
        ' NODESAVE-STEPS and ELEMSAVE-STEPS row after the first; both sections recompute them from
        ' scratch.
        Dim after, before As Integer

        ' i is the loop index of nearly every section and is set afresh by each For, so its value
        ' after one loop carries nothing into the next.
        Dim i As Integer
        ' l steps through the node slots of one element while its node line is written, forward or
        ' backward depending on the face normal.
        Dim l As Integer
        ' ielem holds a zero-based position within the current property's GetAllArray output,
        ' taken from one of the topology lists; conns and enodes are indexed from it, enodes in
        ' steps of 20.
        Dim ielem As Integer
        ' sp is set to False just before the group loops, so the loop at the Test2DPlaneStrain
        ' label is reached only when that assignment is changed to True.
        Dim sp As Boolean
        ' elmcount counts elements actually written across all groups and drives both the status
        ' bar and the every-1000 message. numelm is the element total of the whole model, used for
        ' the progress thresholds.
        Dim elmcount As Integer
        Dim numelm As Integer
        ' enormal receives the face normal of the first element in a two-dimensional list; that
        ' one vector fixes the node order for every element of the list.
        Dim enormal As Object
        ' counterror and counterror3d sum the midside-node messages held back beyond the tenth of
        ' each kind, for plane and solid properties respectively, and are reset for each property.
        Dim counterror, counterror3d As Integer
        Dim CountTR6, CountQ8 As Integer
        Dim CountTR4, CountWE6, CountBR20 As Integer


        ' Opening the stream has its own Try, outside the one whose Finally closes w, so a failure
        ' here shows its message and returns before anything is written or closed.
        Try
            ' FileMode.Create replaces an existing file of the same name.
            fs = New FileStream(path_name + "\" + model_name + ".in", FileMode.Create)
        Catch e As Exception
            ' The error is shown twice, once in the femap message pane and once in a modal message
            ' box that waits for the user.
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                             "Cannot create '" + model_name + ".in' file under '" + path_name + "'")
            MsgBox("Cannot create '" + model_name + ".in' file under '" + path_name + "'", _
                   VB.MsgBoxStyle.Critical, "Error")

            ' Returning here skips the whole translation; no file content exists yet.
            Exit Sub

        End Try

        ' Create a new file     
        Try
            ' A StreamWriter buffers its output, so lines reach the file only on Flush or Close,
            ' and closing it also closes fs. This constructor writes UTF-8 text without a
            ' byte-order mark.
            w = New StreamWriter(fs)

        Catch e As Exception
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                            "Cannot write to '" + model_name + ".in' file under '" + path_name + "'")
            MsgBox("Cannot write to '" + model_name + ".in' file under '" + path_name + "'", _
                   VB.MsgBoxStyle.Critical, "Error")
            Exit Sub

        End Try

        ' The file is closed however the translation ends, an early Exit Sub included.
        Try

        '==========================================================================
        ' Write Out Model Summary
        '==========================================================================
        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "==============================================")
        ' The banner and progress lines go to the femap message pane only; the file header starts
        ' with the '*' comment lines below.
        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Starting FEMAP to MELVAREL CFD Model Translation")
        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "==============================================")
        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Creating MELVAREL CFD-IN file ... Please wait ...")
        w.WriteLine("*")
        ' feAppVersion is divided by 100.0 before CStr, so the quotient keeps its fractional
        ' digits in this header comment line.
        w.WriteLine("* FEMAP VERSION " + CStr(App.feAppVersion / 100.0))
        w.WriteLine("* TRANSOR for FEMAP VERSION 9.7")
        w.WriteLine("*")
        ' In interactive mode the batch-only commands get a leading '*', the same mark the header
        ' lines use for comments.
        If interactive_mode = False Then
            ' In batch mode the lines between ****ADD:BATCH and ****END:BATCH are active commands:
            ' FILEECHO and FILELOG name the .ilg file, and session storage and autozoning are
            ' switched off.
            w.WriteLine("****ADD:BATCH")
            ' With model name Untitled in the Documents folder the full path is written; otherwise
            ' only the bare file name is.
            If path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments And model_name = "Untitled" Then
                w.WriteLine("FILEECHO OPTION=FILE FILE='" + path_name + "\" + model_name + ".ilg'")
                w.WriteLine("FILELOG OPTION=FILE FILE='" + path_name + "\" + model_name + ".ilg'")
            Else
                w.WriteLine("FILEECHO OPTION=FILE FILE='" + model_name + ".ilg'")
                w.WriteLine("FILELOG OPTION=FILE FILE='" + model_name + ".ilg'")
            End If
            w.WriteLine("PLSYSTEM NULL")
            w.WriteLine("FILESESSION NO")
            w.WriteLine("CONTROL SESSIONSTORAGE=NO AUTOZONE=NO")
            w.WriteLine("****END:BATCH")
            ' The interactive block is the same in both modes, so FILEECHO OPTION=NONE is written
            ' whichever mode is chosen.
            w.WriteLine("****ADD:INTERACTIVE")
            w.WriteLine("FILEECHO OPTION=NONE")
            w.WriteLine("****END:INTERACTIVE")
        Else
            w.WriteLine("****ADD:BATCH")
            ' Same path test as the batch branch, so the commented-out lines carry exactly the
            ' file names a batch run would use.
            If path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments And model_name = "Untitled" Then
                w.WriteLine("*FILEECHO OPTION=FILE FILE='" + path_name + "\" + model_name + ".ilg'")
                w.WriteLine("*FILELOG OPTION=FILE FILE='" + path_name + "\" + model_name + ".ilg'")
            Else
                w.WriteLine("*FILEECHO OPTION=FILE FILE='" + model_name + ".ilg'")
                w.WriteLine("*FILELOG OPTION=FILE FILE='" + model_name + ".ilg'")
            End If
            w.WriteLine("*PLSYSTEM NULL")
            w.WriteLine("*FILESESSION NO")
            w.WriteLine("*CONTROL SESSIONSTORAGE=NO AUTOZONE=NO")
            w.WriteLine("****END:BATCH")
            w.WriteLine("****ADD:INTERACTIVE")
            w.WriteLine("FILEECHO OPTION=NONE")
            w.WriteLine("****END:INTERACTIVE")
        End If

        ' Written in both modes, after the mode blocks and before the version comment line.
        w.WriteLine("CONTROL AUTOMREB=NO")
        w.WriteLine("*")
        w.WriteLine("* MELVAREL CFD-IN VERSION 9.7 INPUT FILE")
        w.WriteLine("*")
        ' Prompts are turned off and UNDO set to -1 here; the closing interactive block later sets
        ' UNDO=5 and AUTOMREBUILD=YES again.
        w.WriteLine("CONTROL PROMPT=NO UNDO=-1 AUTOMREBUILD=NO")
        w.WriteLine("FEPROGRAM PROGRAM=MELVAREL-F")
        w.WriteLine("*")
        ' heading is placed between single quotes as given, with no change to its text.
        w.WriteLine("HEADING '" + heading + "'")


        w.WriteLine("*")

        '==========================================================================
        ' Subroutine call for Melvarel_f write analysis settings 
        '==========================================================================

        ZalmeriaAnalysisSettings.Zalmeria_Analysis_Settings()
        ' Both settings modules must be loaded before the MASTER line reads them.
        ZalmeriaGeneralSettings.Zalmeria_General_Settings()

        ' Loads output_results, which the last MASTER line writes as RESULTS, so this call has to
        ' come before the MASTER command.
        BelveNoRequests.belveno_req()

        ' MASTER reads what the three calls above loaded. A line ending in a comma continues on
        ' the next line. The five idof values are joined with no separator, so 1, 1, 0, 1, 0 gives
        ' IDOF=11010.
        w.WriteLine("MASTER ANALYSIS=" + ZalmeriaAnalysisSettings.analysis_type _
                    + " MODEX=" + ZalmeriaGeneralSettings.execution_mode _
                    + " TSTART=" + CStr(ZalmeriaGeneralSettings.tstart) _
                    + " IDOF=" & ZalmeriaAnalysisSettings.idof(0) _
                    & ZalmeriaAnalysisSettings.idof(1) _
                    & ZalmeriaAnalysisSettings.idof(2) _
                    & ZalmeriaAnalysisSettings.idof(3) _
                    & ZalmeriaAnalysisSettings.idof(4) _
                    & " TURBULENT=" & ZalmeriaAnalysisSettings.turbulent & ",")
        ' Continuation lines are indented with spaces and each ends in a comma; only the final
        ' line, ending with RESULTS, has none.
        w.WriteLine("       HYDRO=" + ZalmeriaAnalysisSettings.hydrostatic_pressure _
                    + " IRINT=" + CStr(ZalmeriaGeneralSettings.irint) _
                    + " AUTOMATIC=" + ZalmeriaAnalysisSettings.automatic _
                    + " SOLVER=" + ZalmeriaAnalysisSettings.solver _
                    + " COMPRESSIBLE=" + ZalmeriaAnalysisSettings.compressible + ",")
        ' NMASS is the numeric mass_species setting converted with CStr, while MASSCOUPLED and
        ' NONDIMENSIONAL take their text settings exactly as stored.
        w.WriteLine("       FSINTERACTION=" + ZalmeriaAnalysisSettings.fsi_interaction _
            + " NMASS=" + CStr(ZalmeriaAnalysisSettings.mass_species) _
            + " MASSCOUPLED=" + ZalmeriaAnalysisSettings.mass_equation _
            + " NONDIMENSIONAL=" + ZalmeriaGeneralSettings.nondimensional + ",")
        ' ALE=ELEMENT is fixed text rather than a setting, so every file carries the same value.
        w.WriteLine("       ALE=ELEMENT THERMAL-FSI=" + ZalmeriaAnalysisSettings.fsi_thermal _
            + " MESHUPDATE=" + ZalmeriaAnalysisSettings.meshupdate _
            + " COUPLING=" + ZalmeriaAnalysisSettings.fsi_coupling + ",")
        w.WriteLine("       POROUS-COUPLING=" + ZalmeriaAnalysisSettings.fsi_porous_coupling _
            + " EM-MODEL=" + ZalmeriaAnalysisSettings.joule_heat _
            + " VOF=" + ZalmeriaAnalysisSettings.VOF _
            + " FCBI=" + ZalmeriaAnalysisSettings.element_formulaion + ",")
        ' This line has no trailing comma, which closes the MASTER command begun five lines
        ' earlier.
        w.WriteLine("       LS-TEMP-EQN=" + ZalmeriaAnalysisSettings.temperature_equation _
                    + " RESULTS=" + BelveNoRequests.output_results)

        w.WriteLine("*")

        ' The test is an exact, case-sensitive string match on the same setting MASTER writes as
        ' AUTOMATIC, so the two always agree.
        If ZalmeriaAnalysisSettings.automatic = "YES" Then
            ' COURANT is the numeric courant setting converted with CStr; ICOUR=CFL is fixed text.
            w.WriteLine("AUTOMATIC TIME-STEPPING ICOUR=CFL COURANT=" + CStr(ZalmeriaAnalysisSettings.courant))
            w.WriteLine("*")
        End If

        ' Only the exact value TRANSIENT adds this block; every other analysis type, including a
        ' differently cased one, writes none.
        If ZalmeriaAnalysisSettings.analysis_type = "TRANSIENT" Then
            w.WriteLine("ANALYSIS TRANSIENT ALPHA=" + CStr(ZalmeriaAnalysisSettings.transient_alpha) _
                        + " METHOD=" + ZalmeriaAnalysisSettings.transient_method)
            w.WriteLine("*")
        End If

        ' The same fsi_interaction value appears as FSINTERACTION in MASTER, and COUPLING here
        ' repeats fsi_coupling from MASTER, so both places always carry matching values.
        If ZalmeriaAnalysisSettings.fsi_interaction = "YES" Then
            w.WriteLine("TOLERANCES FLUID-STRUCTURE CONVERGENCE=" + ZalmeriaAnalysisSettings.fsi_convergence _
                        + " ITLIM=" + CStr(ZalmeriaAnalysisSettings.fsi_itlim) _
                        + " COUPLING=" + ZalmeriaAnalysisSettings.fsi_coupling + ",")

            ' The indentation lines the continuation up under the first keyword; the two
            ' tolerances and the force relaxation are numbers converted with CStr.
            w.WriteLine("                           DTOTD=" + CStr(ZalmeriaAnalysisSettings.fsi_displacement_tolerance) _
                        + " DTOTF=" + CStr(ZalmeriaAnalysisSettings.fsi_force_tolerance) _
                        + " RLXFORCE=" + CStr(ZalmeriaAnalysisSettings.fsi_force_relaxation) + ",")

            ' Final line of the command, so no trailing comma; STRUCTURE takes the text setting as
            ' stored.
            w.WriteLine("                           RLXDISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.fsi_displacement_relaxation) _
                        + " STRUCTURE=" + ZalmeriaAnalysisSettings.fsi_structure_check)
            w.WriteLine("*")
        End If


        ' This block and the next are exclusive. CENTER gets OUTER-ITERATION with the OVAR and
        ' IVAR controls, and any other formulation gets ITERATION and TOLERANCES.
        If ZalmeriaAnalysisSettings.element_formulaion <> "CENTER" Then

            ' ITERATION and TOLERANCES are written for every formulation other than the exact text
            ' CENTER, an empty one included.
            w.WriteLine("ITERATION METHOD=" + ZalmeriaAnalysisSettings.iteration_scheme _
                    + " MAX-ITERATIONS=" + CStr(ZalmeriaAnalysisSettings.max_iteration))
            w.WriteLine("*")

            ' Five numeric tolerances on one line with no continuation, each converted with CStr.
            w.WriteLine("TOLERANCES ITERATION DTOL=" + CStr(ZalmeriaAnalysisSettings.tolerance_DOF) _
                        + " STOL=" + CStr(ZalmeriaAnalysisSettings.tolerance_line_search) _
                        + " SSTOL=" + CStr(ZalmeriaAnalysisSettings.tolerance_steady_state) _
                        + " TOLMS1=" + CStr(ZalmeriaAnalysisSettings.tolerance_lower) _
                        + " TOLMS2=" + CStr(ZalmeriaAnalysisSettings.tolerance_upper))
            w.WriteLine("*")
        End If

        If ZalmeriaAnalysisSettings.element_formulaion = "CENTER" Then

            ' OUTER-ITERATION spans seven lines joined by trailing commas; its last line, ending
            ' with SKEWNESS-CORRECTION, has none.
            w.WriteLine("OUTER-ITERATION EPSER=" + CStr(ZalmeriaAnalysisSettings.equation_residual_tolerance) _
                        + " ERTYPE=" + ZalmeriaAnalysisSettings.equation_residual_type _
                        + " EPSVR=" + CStr(ZalmeriaAnalysisSettings.variable_residual_tolerance) _
                        + " VRTYPE=" + ZalmeriaAnalysisSettings.variable_residual_type + ",")


            ' MAXITE and MINITE are numbers converted with CStr, while PVCOUP and ORDER take text
            ' settings as stored.
            w.WriteLine("                MAXITE=" + CStr(ZalmeriaAnalysisSettings.outer_max_iteration) _
                        + " MINITE=" + CStr(ZalmeriaAnalysisSettings.minimum_number_outer_iterations) _
                        + " PVCOUP=" + ZalmeriaAnalysisSettings.pressure_velocity_coupling_method _
                        + " ORDER=" + ZalmeriaAnalysisSettings.space_discretization_accuracy_order + ",")

            ' FTSTYPE is text and FTS a number; the two iteration limits follow on the same line.
            w.WriteLine("                FTSTYPE=" + ZalmeriaAnalysisSettings.false_time_step_type _
                        + " FTS=" + CStr(ZalmeriaAnalysisSettings.FTS) _
                        + " VPT-MAXIT=" + CStr(ZalmeriaAnalysisSettings.max_iteration_VPT) _
                        + " VP-MAXIT=" + CStr(ZalmeriaAnalysisSettings.max_iteration_VP_VPT) + ",")

            ' ITSMAX and the turbulence iteration limit are numbers; MS-SOLVER is text.
            w.WriteLine("                KE-MAXIT=" + CStr(ZalmeriaAnalysisSettings.max_iteration_turbulence) _
                        + " ITSMAX=" + CStr(ZalmeriaAnalysisSettings.ITSMAX) _
                        + " MS-SOLVER=" + ZalmeriaAnalysisSettings.moving_mesh_solver + ",")


            ' P-INTERPOLATION and PISO are text settings; INIITE is the numeric count of initial
            ' iterations.
            w.WriteLine("                P-INTERPOLATION=" + ZalmeriaAnalysisSettings.interpolation_pressure _
                        + " INIITE=" + CStr(ZalmeriaAnalysisSettings.number_initial_iterations) _
                        + " PISO=" + ZalmeriaAnalysisSettings.PISO + ",")

            w.WriteLine("                NODE-INTERPOLATION=" + ZalmeriaAnalysisSettings.interpolation_nodal_variables _
                        + " FLUID-MAXIT=" + CStr(ZalmeriaAnalysisSettings.max_iteration_fluid_variable) + ",")

            ' Last line of OUTER-ITERATION, so no trailing comma.
            w.WriteLine("                DISP-MAXIT=" + CStr(ZalmeriaAnalysisSettings.max_iteration_displacement) _
                        + " SKEWNESS-CORRECTION=" + ZalmeriaAnalysisSettings.skewness_correction)

            w.WriteLine("*")

            ' Row 0 is written whenever the CENTER formulation is chosen, whatever its values.
            w.WriteLine("OVAR-CONTROL RELAX-PRI VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(0, 0)) _
                        + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(0, 1)) + ",")

            ' Every OVAR-CONTROL block writes its nine values over five lines, two per line and
            ' joule-heating alone on the last.
            w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(0, 2)) _
                        + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(0, 3)) + ",")

            w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(0, 4)) _
                        + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(0, 5)) + ",")

            w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(0, 6)) _
                        + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(0, 7)) + ",")

            w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(0, 8)))

            w.WriteLine("*")


            ' Rows of outer_iteration_parameters follow the order of the OVAR-CONTROL blocks.
            ' Columns follow velocity, pressure, temperature, turb-k, turb-e, displacement,
            ' mass-ratio, VOF, joule-heating. Each row after row 0 is written only when one of its
            ' nine values differs from the value it is compared with, here 1.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 0) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 1) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 2) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 3) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 4) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 5) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 6) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 7) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 8) <> 1 Then

                ' Row 1 is compared with 1 in every column. As soon as one value differs, all nine
                ' are written, including those still at 1.
                w.WriteLine("OVAR-CONTROL RELAX-SEC VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(1, 8)))

                w.WriteLine("*")

            End If

            ' Row 2 follows the same rule as row 1: it is compared with 1 in every column and
            ' written in full when any value differs.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 0) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 1) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 2) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 3) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 4) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 5) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 6) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 7) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 8) <> 1 Then

                w.WriteLine("OVAR-CONTROL ITE-NUM VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(2, 8)))

                w.WriteLine("*")

            End If

            ' This row is compared with 0.00001 using exact equality, so a value that only rounds
            ' to it still writes the block.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 0) <> 0.00001 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 1) <> 0.00001 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 2) <> 0.00001 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 3) <> 0.00001 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 4) <> 0.00001 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 5) <> 0.00001 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 6) <> 0.00001 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 7) <> 0.00001 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 8) <> 0.00001 Then

                ' Block written from row 3, the first row compared with 0.00001.
                w.WriteLine("OVAR-CONTROL VAR-SCALE-MIN VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(3, 8)))

                w.WriteLine("*")

            End If

            ' Row 4 is compared with 1 in every column.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 0) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 1) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 2) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 3) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 4) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 5) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 6) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 7) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 8) <> 1 Then

                w.WriteLine("OVAR-CONTROL NONDIM-VAR-MIN VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(4, 8)))

                w.WriteLine("*")

            End If

            ' This row is compared with 10.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 0) <> 10 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 1) <> 10 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 2) <> 10 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 3) <> 10 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 4) <> 10 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 5) <> 10 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 6) <> 10 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 7) <> 10 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 8) <> 10 Then

                ' Block written from row 5, so a row of all tens writes nothing.
                w.WriteLine("OVAR-CONTROL NONDIM-VAR-MAX VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(5, 8)))

                w.WriteLine("*")

            End If

            ' Row 6 is compared with 0.00001 exactly, the same rule as row 3.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 0) <> 0.00001 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 1) <> 0.00001 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 2) <> 0.00001 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 3) <> 0.00001 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 4) <> 0.00001 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 5) <> 0.00001 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 6) <> 0.00001 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 7) <> 0.00001 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 8) <> 0.00001 Then

                w.WriteLine("OVAR-CONTROL EQU-SCALE-MIN VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 7)) + ",")


                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(6, 8)))

                w.WriteLine("*")

            End If

            ' Row 7 is compared with 1 in every column.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 0) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 1) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 2) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 3) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 4) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 5) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 6) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 7) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 8) <> 1 Then

                w.WriteLine("OVAR-CONTROL NONDIM-EQN-MIN VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(7, 8)))

                w.WriteLine("*")

            End If

            ' Row 8 is compared with 10, like row 5.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 0) <> 10 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 1) <> 10 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 2) <> 10 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 3) <> 10 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 4) <> 10 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 5) <> 10 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 6) <> 10 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 7) <> 10 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 8) <> 10 Then

                w.WriteLine("OVAR-CONTROL NONDIM-EQN-MAX VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(8, 8)))

                w.WriteLine("*")

            End If

            ' Row 9 is compared with 1 in every column.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 0) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 1) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 2) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 3) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 4) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 5) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 6) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 7) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 8) <> 1 Then

                w.WriteLine("OVAR-CONTROL RELAX-DIFF VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(9, 8)))

                w.WriteLine("*")

            End If

            ' Row 10 is the last OVAR-CONTROL row read here and is compared with 1, so this Sub
            ' reads rows 0 to 10 of outer_iteration_parameters.
            If ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 0) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 1) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 2) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 3) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 4) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 5) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 6) <> 1 Or ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 7) <> 1 Or _
                ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 8) <> 1 Then

                w.WriteLine("OVAR-CONTROL FALSE-DIFF VELOCITY=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.outer_iteration_parameters(10, 8)))

                w.WriteLine("*")

            End If

            ' The compared values differ by column: 0.01 for velocity and pressure, 0.1 for the
            ' rest.
            If ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 0) <> 0.01 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 1) <> 0.01 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 2) <> 0.1 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 3) <> 0.1 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 4) <> 0.1 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 5) <> 0.1 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 6) <> 0.1 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 7) <> 0.1 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 8) <> 0.1 Then

                ' Row 0 of inner_iteration_parameters becomes RED-EQN. Its nine columns follow the
                ' same variable order as the outer array and are written over the same five lines.
                w.WriteLine("IVAR-CONTROL RED-EQN VELOCITY=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(0, 8)))

                w.WriteLine("*")

            End If

            ' Row 1 uses the same compared values as row 0 (0.01 for velocity and pressure, 0.1
            ' for the rest) and becomes RED-VAR.
            If ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 0) <> 0.01 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 1) <> 0.01 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 2) <> 0.1 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 3) <> 0.1 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 4) <> 0.1 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 5) <> 0.1 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 6) <> 0.1 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 7) <> 0.1 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 8) <> 0.1 Then

                w.WriteLine("IVAR-CONTROL RED-VAR VELOCITY=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(1, 8)))

                w.WriteLine("*")

            End If

            ' Every column is compared with 2.
            If ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 0) <> 2 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 1) <> 2 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 2) <> 2 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 3) <> 2 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 4) <> 2 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 5) <> 2 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 6) <> 2 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 7) <> 2 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 8) <> 2 Then

                ' ITE-MIN block, written in full when any column differs from 2.
                w.WriteLine("IVAR-CONTROL ITE-MIN VELOCITY=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 5)) + ",")

                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(2, 8)))

                w.WriteLine("*")

            End If

            ' The compared value is 50 for every column except pressure, which is compared with
            ' 300.
            If ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 0) <> 50 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 1) <> 300 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 2) <> 50 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 3) <> 50 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 4) <> 50 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 5) <> 50 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 6) <> 50 Or ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 7) <> 50 Or _
                ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 8) <> 50 Then

                ' For example, a row of 50, 300, 50, 50, 50, 50, 50, 50, 50 writes nothing, while
                ' 50 in the pressure column differs from 300 and writes the whole block.
                w.WriteLine("IVAR-CONTROL ITE-MAX VELOCITY=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 0)) _
                            + " PRESSURE=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 1)) + ",")

                w.WriteLine("             TEMPERATURE=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 2)) _
                            + " TURB-K=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 3)) + ",")

                w.WriteLine("             TURB-E=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 4)) _
                            + " DISPLACEMENT=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 5)) + ",")


                w.WriteLine("             MASS-RATIO=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 6)) _
                            + " VOF=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 7)) + ",")

                w.WriteLine("             JOULE-HEATING=" + CStr(ZalmeriaAnalysisSettings.inner_iteration_parameters(3, 8)))

                w.WriteLine("*")

            End If

            ' Written when any variable is set to something other than YES; all nine values then
            ' appear.
            If ZalmeriaAnalysisSettings.active_velocity <> "YES" Or ZalmeriaAnalysisSettings.active_pressure <> "YES" Or _
                ZalmeriaAnalysisSettings.active_temperature <> "YES" Or ZalmeriaAnalysisSettings.active_TK <> "YES" Or _
                ZalmeriaAnalysisSettings.active_TE <> "YES" Or ZalmeriaAnalysisSettings.active_displacement <> "YES" Or _
                ZalmeriaAnalysisSettings.active_mass <> "YES" Or ZalmeriaAnalysisSettings.active_VOF <> "YES" Or _
                ZalmeriaAnalysisSettings.active_Joule <> "YES" Then

                ' ACTIVE-VARIABLE is the only block here built from text settings; the values are
                ' written as stored. The comparison is case-sensitive, so a lower-case yes also
                ' writes it.
                w.WriteLine("ACTIVE-VARIABLE VELOCITY=" + ZalmeriaAnalysisSettings.active_velocity _
                            + " PRESSURE=" + ZalmeriaAnalysisSettings.active_pressure _
                            + " TEMPERATURE=" + ZalmeriaAnalysisSettings.active_temperature _
                            + " TURB-K=" + ZalmeriaAnalysisSettings.active_TK _
                            + " TURB-E=" + ZalmeriaAnalysisSettings.active_TE + ",")

                w.WriteLine("                DISPLACEMENT=" + ZalmeriaAnalysisSettings.active_displacement _
                            + " MASS-RATIO=" + ZalmeriaAnalysisSettings.active_mass _
                            + " VOF=" + ZalmeriaAnalysisSettings.active_VOF _
                            + " JOULE-HEATING=" + ZalmeriaAnalysisSettings.active_Joule)

                w.WriteLine("*")

            End If

            ' The line is written when any of the four limits differs from 1e8, 1e-14, 1e-8 or 1e5
            ' by exact comparison, and then all four are written.
            If ZalmeriaAnalysisSettings.cpu_limit <> 100000000 Or ZalmeriaAnalysisSettings.min_TK <> 1 * 10 ^ -14 Or _
                ZalmeriaAnalysisSettings.min_TE <> 1 * 10 ^ -8 Or ZalmeriaAnalysisSettings.limit_TV <> 100000 Then

                ' CStr writes the small limits in exponent form, so a TKMIN of 1E-14 appears as
                ' 1E-14 rather than as a long decimal.
                w.WriteLine("LIMIT CPULIMIT=" + CStr(ZalmeriaAnalysisSettings.cpu_limit) _
                            + " TKMIN=" + CStr(ZalmeriaAnalysisSettings.min_TK) _
                            + " TEMIN=" + CStr(ZalmeriaAnalysisSettings.min_TE) _
                            + " XMUMAXFAC=" + CStr(ZalmeriaAnalysisSettings.limit_TV))

                w.WriteLine("*")

            End If

        End If


        ' Written only when nondimensional is exactly YES, the same setting MASTER writes as
        ' NONDIMENSIONAL.
        If ZalmeriaGeneralSettings.nondimensional = "YES" Then

            w.WriteLine("NONDIMENSIONAL INPUT=" + ZalmeriaGeneralSettings.input _
                        + " OUTPUT=" + ZalmeriaGeneralSettings.output _
                        + " L=" + CStr(ZalmeriaGeneralSettings.length_scale) _
                        + " XREF=" + CStr(ZalmeriaGeneralSettings.xref) _
                        + " YREF=" + CStr(ZalmeriaGeneralSettings.yref) _
                        + " ZREF=" + CStr(ZalmeriaGeneralSettings.zref) + ",")


            ' Second and last line of the command, carrying the velocity, density, heat,
            ' temperature and mass scales.
            w.WriteLine("               V=" + CStr(ZalmeriaGeneralSettings.velocity_scale) _
                        + " D=" + CStr(ZalmeriaGeneralSettings.density_scale) _
                        + " CP=" + CStr(ZalmeriaGeneralSettings.heat_scale) _
                        + " T=" + CStr(ZalmeriaGeneralSettings.temperature_scale) _
                        + " TREF=" + CStr(ZalmeriaGeneralSettings.tref) _
                        + " MASS=" + CStr(ZalmeriaGeneralSettings.mass_ratio))


            w.WriteLine("*")


        End If

        ' With no time blocks the TIMESTEP command is left out entirely, although NODESAVE-STEPS
        ' below still reads element 0 of the step arrays.
        If ZalmeriaGeneralSettings.time_step_count > 0 Then

            ' One line per time block: number of steps and increment.
            w.WriteLine("TIMESTEP NAME=DEFAUL")

            For i = 0 To ZalmeriaGeneralSettings.time_step_count - 1
                ' Each row pairs one block's step count and increment. With time_step = {10, 20}
                ' and time_increment = {0.1, 0.5}, the rows are "10 0.1" and "20 0.5".
                w.WriteLine(ZalmeriaGeneralSettings.time_step(i) & " " & ZalmeriaGeneralSettings.time_increment(i))

            Next

            w.WriteLine("*")
        End If


        ' Any VOF value other than the exact text NO, an empty one included, writes VOF-CONTROL.
        If ZalmeriaAnalysisSettings.VOF <> "NO" Then

            ' NVOF, the iteration limit and the tolerance are all numbers converted with CStr.
            w.WriteLine("VOF-CONTROL NVOF=" + CStr(ZalmeriaAnalysisSettings.NVOF) _
                        + " MAX-ITERATION=" + CStr(ZalmeriaAnalysisSettings.VOF_max_ite) _
                        + " TOLERANCE=" + CStr(ZalmeriaAnalysisSettings.VOF_tolerance))
            w.WriteLine("*")
        End If

        ' Functions used by the translation (raw FEMAP IDs); the others are deleted at the end.
        Dim ftarray As ArrayList = New ArrayList

        ' Written when a datum node is set or the datum type is MODEL.
        If ZalmeriaAnalysisSettings.datum_node <> 0 Or ZalmeriaAnalysisSettings.datum_type = "MODEL" Then

            ' A nonzero function ID is shifted by one to match the TIMEFUNCTION names, and 0 stays
            ' 0. This changes the shared setting itself.
            If ZalmeriaAnalysisSettings.datum_function <> 0 Then
                ' The raw ID is recorded so this function is spared when unreferenced time
                ' functions are deleted near the end.
                ftarray.Add(ZalmeriaAnalysisSettings.datum_function)
                ZalmeriaAnalysisSettings.datum_function += 1
            End If

            ' NCUR carries the shifted ID, or 0 when no function is set. NODE is written as 0 when
            ' only the MODEL type triggered the block. For datum_function 3, ftarray gets 3 and
            ' NCUR=4 is written.
            w.WriteLine("DATUM-PRESSURE VALUE=" + CStr(ZalmeriaAnalysisSettings.datum_multipier) _
                        + " NCUR=" + CStr(ZalmeriaAnalysisSettings.datum_function) _
                        + " TYPE=" + ZalmeriaAnalysisSettings.datum_type _
                        + " NODE=" + CStr(ZalmeriaAnalysisSettings.datum_node))

            w.WriteLine("*")
        End If


        w.WriteLine("NODESAVE-STEPS")
        ' Row 1 reads element 0 of time_step and output_interval even when time_step_count is 0,
        ' so both arrays need that element.
        w.WriteLine("1 " & ZalmeriaGeneralSettings.output_interval(0) & " " & ZalmeriaGeneralSettings.time_step(0) & " " & ZalmeriaGeneralSettings.output_interval(0))

        ' before starts at 0 but is overwritten before any use. after starts at block 1's step
        ' count, the total that row 2 builds on.
        before = 0
        after = ZalmeriaGeneralSettings.time_step(0)

        ' With one block or none this loop does not run, so only row 1 is written.
        For i = 1 To ZalmeriaGeneralSettings.time_step_count - 1

            ' Each later row starts one interval past the end of the previous block and ends at
            ' the running total of steps. With time_step = {10, 20} and output_interval = {2, 5}
            ' the rows are "1 2 10 2" and "2 15 30 5": block number, first saved step, last step,
            ' interval.
            before = after + ZalmeriaGeneralSettings.output_interval(i)
            after = after + ZalmeriaGeneralSettings.time_step(i)

            ' before and after are Integers, so the block number, first saved step and last step
            ' are written as whole numbers; only the interval comes straight from the array.
            w.WriteLine((i + 1).ToString + " " + before.ToString + " " + after.ToString + " " & ZalmeriaGeneralSettings.output_interval(i))

        Next
        w.WriteLine("*")

        ' ELEMSAVE-STEPS repeats the node rows exactly, built from the same arrays with the same
        ' running-total rule.
        w.WriteLine("ELEMSAVE-STEPS")
        w.WriteLine("1 " & ZalmeriaGeneralSettings.output_interval(0) & " " & ZalmeriaGeneralSettings.time_step(0) & " " & ZalmeriaGeneralSettings.output_interval(0))

        ' The running totals are restarted so the element rows match the node rows one for one.
        before = 0
        after = ZalmeriaGeneralSettings.time_step(0)

        For i = 1 To ZalmeriaGeneralSettings.time_step_count - 1

            before = after + ZalmeriaGeneralSettings.output_interval(i)
            after = after + ZalmeriaGeneralSettings.time_step(i)

            w.WriteLine((i + 1).ToString + " " + before.ToString + " " + after.ToString + " " & ZalmeriaGeneralSettings.output_interval(i))

        Next
        w.WriteLine("*")

        ' Both conditions must hold. A RESTART run without a file chosen writes nothing here and
        ' leaves the model's user data untouched.
        If ZalmeriaGeneralSettings.execution_mode = "RESTART" And _
            ZalmeriaGeneralSettings.restart_from_file = True Then

            ' The restart name goes into the model's user data, not into the input file.
            With App.feUserData

                ' The restart file name is stored in the model's user data under the title
                ' zalmeria_restart_analysis.
                .WriteString(ZalmeriaGeneralSettings.restart_file)
                .PutTitle("zalmeria_restart_analysis")

            End With

        End If

        ' cflag is 0 for General 3D and 1 for 2D in YZ, and any other flow_dimension leaves it at
        ' 0. It later picks face or edge sets and indexes the face normal as cflag - 1.
        cflag = 0

        ' flow_dimension is matched as exact text. Only the two shown values are recognised, and
        ' the same two pick the boundary and initial condition routines near the end.
        Select Case ZalmeriaAnalysisSettings.flow_dimension
            Case "General 3D"
                cflag = 0

            Case "2D in YZ"
                cflag = 1


        End Select

        ' A fresh CSys object; the Next loop below starts from it and stops when Next returns 0.
        csys = App.feCSys

        typestr = ""
        origin = Nothing
        matri = Nothing

        ' count is incremented once for each model system written and is reported after the loop.
        count = 0

        ' Systems 1 and 2 are written as a fixed cylindrical and a fixed spherical system at the
        ' origin, before the model's own systems.
        w.WriteLine("SYSTEM NAME=1 TYPE=CYLINDRICAL MODE=1 XORIGIN=0 YORIGIN=0 ZORIGIN=0,")
        ' AX to AZ and BX to BZ are the unit X and Y directions, so both fixed systems are aligned
        ' with the global axes at the origin.
        w.WriteLine("              AX=1.0 AY=0.0 AZ=0.0 BX=0.0 BY=1.0 BZ=0.0")
        w.WriteLine("*")
        w.WriteLine("SYSTEM NAME=2 TYPE=SPHERICAL MODE=1 XORIGIN=0 YORIGIN=0 ZORIGIN=0,")
        w.WriteLine("              AX=1.0 AY=0.0 AZ=0.0 BX=0.0 BY=1.0 BZ=0.0")
        w.WriteLine("*")

        ' Next walks the model's coordinate systems, and each is written under its own FEMAP ID.
        Do While csys.Next <> 0


            ' CStr turns the integer type into text. The Select Case below compares that text with
            ' the numeric cases numerically.
            typestr = CStr(csys.type)
            origin = csys.origin
            matri = csys.matrix


            ' typestr holds the type as text and is compared with the integer cases. A type other
            ' than 0, 1 or 2 is written as its number.
            Select Case typestr

                Case 0

                    typestr = "CARTESIAN"

                Case 1

                    typestr = "CYLINDRICAL"

                Case 2

                    typestr = "SPHERICAL"
            End Select

            ' The system's femap ID becomes its NAME. The origin entries are appended with & and
            ' so have no fixed width, unlike the node coordinates.
            w.WriteLine("SYSTEM NAME=" + CStr(csys.ID) _
                        + " TYPE=" + typestr _
                        + " MODE=1" _
                        + " XORIGIN=" & origin(0) _
                        & " YORIGIN=" & origin(1) _
                        & " ZORIGIN=" & origin(2) & ",")

            ' The first six matrix entries are written as the A and B direction vectors.
            w.WriteLine("              AX=" & matri(0) _
                        & " AY=" & matri(1) _
                        & " AZ=" & matri(2) & ",")

            ' Entries 3 to 5 give the B vector; the matrix's further entries are not written.
            w.WriteLine("              BX=" & matri(3) _
                        & " BY=" & matri(4) _
                        & " BZ=" & matri(5))

            w.WriteLine("*")

            count = count + 1


        Loop

        origin = Nothing
        matri = Nothing

        ' The count includes the two fixed systems written first.
        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                count + 2 & " Coordinate System(s) Translated.")

        '******************************** Write All Nodes ***************************************
        '*****************************************************************************************

        node = App.feNode
        ' The output variables are set to Nothing so GetAllArray fills fresh arrays for them.
        NodeId = Nothing
        Nx = Nothing
        Ny = Nothing
        Nz = Nothing
        Nvs = Nothing
        Ntps = Nothing
        NumDOF = Nothing
        DOFid = Nothing

        ' Holds one-based positions in the node list, not node IDs. For example, the third node
        ' returned is added as 3 if it has degrees of freedom.
        Dim SelectedArrayNodes As ArrayList = New ArrayList

        '   get a list of all the Node ID's in the model

        numr = node.GetAllArray(0, inodecount, NodeId, Nx, Ny, Nz, Nvs, Ntps, NumDOF, DOFid)
        ' On failure only a message is shown and the Sub goes on, writing whatever count and
        ' arrays the call left behind.
        If (numr = femap.zReturnCode.FE_FAIL) Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                    "Unable to retrieve nodal data from the model.")
        End If
        ' Ten thresholds, one per tenth of the total, recomputed later for the element count.
        Dim percent(9) As Integer
        For i = 0 To 9

            ' Ten progress thresholds. CInt rounds halves to even, so 25 nodes give 2, 5, 8, 10,
            ' 12, 15, 18, 20, 22, 25.
            percent(i) = CInt(((inodecount / 10) * (i + 1)))
        Next
        ' The status bar is sized to inodecount, and feAppStatusUpdate is given positions on the
        ' same scale.
        App.feAppStatusShow(True, inodecount)

        ' Every coordinate line that follows belongs to this one COORDINATES command, which the
        ' '*' after the loop closes.
        w.WriteLine("COORDINATES NODE SYSTEM=0")
        For i = 0 To inodecount - 1

            ' The ID takes 12 columns and each coordinate 21 columns in scientific notation with
            ' 12 decimals. Nx holds every coordinate as x, y, z triples.
            w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", NodeId(i), Nx(i * 3 + 0), Nx(i * 3 + 1), Nx(i * 3 + 2))

            ' Nodes whose NumDOF entry is 0 are still written to COORDINATES; they are only left
            ' out of SelectedArrayNodes.
            If NumDOF(i) > 0 Then
                SelectedArrayNodes.Add((i + 1))
            End If

            ' IndexOf returns 0 for a match on the first threshold, so that one does not update
            ' the status. This loop tests the zero-based i, while the element loops test the count
            ' after it is incremented.
            If (Array.IndexOf(percent, i) > 0) Then

                App.feAppStatusUpdate(i)

            End If

            ' cncount starts at 0 and ends equal to inodecount, one step per coordinate line.
            cncount += 1

            ' A progress message appears every 1000 nodes.
            If (cncount Mod 1000 = 0) Then
                App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                "Processing Node " + cncount.ToString + " ...")
            End If
        Next


        '******************************************************************************************
        '******************************************************************************************

        Nx = Nothing
        ' Only the arrays not needed later are released here; NodeId and NumDOF are released after
        ' the node summary.
        Ny = Nothing
        Nz = Nothing
        Nvs = Nothing
        Ntps = Nothing
        DOFid = Nothing
        node = Nothing


        w.WriteLine("*")

        ' Reports inodecount, the count GetAllArray returned, which equals the number of
        ' coordinate lines written.
        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                inodecount & " Node(s) Translated.")

        ' Hides the status bar until the element pass shows it again, sized to the element count.
        App.feAppStatusShow(False, 0)

100:
        NodeId = Nothing
        NumDOF = Nothing

        '******************************** Write All Materials ***********************************
        '*****************************************************************************************

        Dim matl As femap.Matl = App.feMatl
        Dim material As Object = matl.mmat
        ' Filled with material IDs in the order Next visits them. The chosen material writer
        ' receives this list together with w, so its output follows the nodes in the same file.
        Dim ArrayFEmatls As ArrayList = New ArrayList
        ' Material IDs in FEMAP order go to the writer chosen by turbulent; a value other than NO
        ' or KE writes no materials and gets a message.
        While matl.Next <> 0

            ArrayFEmatls.Add(matl.ID)

        End While

        ' Exact text match on the same turbulent setting MASTER writes as TURBULENT.
        Select Case ZalmeriaAnalysisSettings.turbulent

            Case "NO"

                ' Both writers append to the same StreamWriter, directly after the coordinate
                ' block.
                ZalmeriaMaterials.Zalmeria_Mat_Laminar_Constant(ArrayFEmatls, w)


            Case "KE"

                ZalmeriaMaterials.Zalmeria_Mat_Turbulent_KE(ArrayFEmatls, w)

            Case Else

                ' With an unsupported model the translation goes on, and the file has no material
                ' definitions.
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Turbulence model " & ZalmeriaAnalysisSettings.turbulent & " is not supported: no materials are written.")

        End Select


        '*****************************************************************************************
        '*****************************************************************************************

        Dim elem As femap.Elem = App.feElem
        ' num receives the element count of each property's GetAllArray call and bounds the
        ' topology loop.
        Dim num As Integer = 0
        ' Each of these Object variables receives one array from elem.GetAllArray. conns is read
        ' as element IDs, topos as topology codes, and enodes as twenty node slots per element.
        Dim conns As Object = Nothing
        Dim ielmname As Object = Nothing
        Dim iprops As Object = Nothing
        Dim topos As Object = Nothing
        Dim numnode As Object = Nothing
        Dim matids As Object = Nothing
        Dim izoneids As Object = Nothing
        Dim elnids As Object = Nothing
        Dim forders As Object = Nothing
        Dim fparams As Object = Nothing
        Dim tids As Object = Nothing
        Dim barrays As Object = Nothing
        Dim enodes As Object = Nothing
        Dim cids As Object = Nothing
        Dim inodelist As Object = Nothing
        ' sub_num_2d keeps the value set by the most recent plane property; it starts as
        ' AXISYMMETRIC.
        Dim sub_num_2d As String = "AXISYMMETRIC"
        ' These lists hold zero-based positions into the current property's arrays, split by
        ' topology, and are cleared at the start of each property.
        Dim tr_node_list As New ArrayList
        Dim q_node_list As New ArrayList
        Dim TetCellList As New ArrayList
        Dim PrismCellList As New ArrayList
        Dim BricCellList As New ArrayList

        ' Tetrahedron nodes come from slots 0, 1, 2 and 4; slot 3 is skipped.
        Dim tetra(3) As Integer
        ' Index l of tetra gives the enodes slot of the l-th written node, so the element at list
        ' position k writes slots k*20+0, +1, +2 and +4.
        tetra(0) = 0
        tetra(1) = 1
        tetra(2) = 2
        tetra(3) = 4

        ' The prism is written as eight entries in which slots 4 and 0 each appear twice; slots 3
        ' and 7 are not read.
        Dim prism(7) As Integer
        prism(0) = 4
        prism(1) = 5
        prism(2) = 6
        prism(3) = 4
        prism(4) = 0
        prism(5) = 1
        prism(6) = 2
        prism(7) = 0

        ' Brick nodes are written with slots 4 to 7 first, then slots 0 to 3.
        Dim hexa(7) As Integer
        ' For the element at position k, the first line carries enodes k*20+4 to k*20+7 and the
        ' second k*20+0 to k*20+3.
        hexa(0) = 4
        hexa(1) = 5
        hexa(2) = 6
        hexa(3) = 7
        hexa(4) = 0
        hexa(5) = 1
        hexa(6) = 2
        hexa(7) = 3



        ' One set object is cleared and refilled for each property, so its ID always selects the
        ' current property's elements.
        Dim eset As femap.Set = App.feSet


        Dim propCounts As Integer
        Dim arrayPropInfo(,) As Integer

        ' prop is walked twice with Next, once to list the IDs and once for the group pass, with a
        ' Reset in between.
        Dim prop As femap.Prop
        prop = App.feProp
        ' CountSet gives the number of properties, which sizes the rows of arrayPropInfo.
        propCounts = prop.CountSet()

        ' One row per property, in ArrayFEprops order. Columns 2 and 4 receive the EGROUP number
        ' of its triangles and quads, and columns 6, 7 and 8 that of its tets, prisms and bricks.
        ' A column left at 0 means no such group. The array is passed to the load, boundary and
        ' initial condition routines.
        ReDim arrayPropInfo(propCounts - 1, 17)

        ' Row r of arrayPropInfo belongs to the property at position r in this list, found later
        ' with IndexOf(prop.ID).
        Dim ArrayFEprops As ArrayList = New ArrayList

        While prop.Next <> 0

            ArrayFEprops.Add(prop.ID)

        End While

        ' Reset so the group loop walks the properties again from the first one, in the same order
        ' as ArrayFEprops, which the row lookups depend on.
        prop.Reset()

        numelm = 0

        ' This call over all elements (set 0) supplies numelm for the progress thresholds and the
        ' 2D plane check.
        numr = elem.GetAllArray(0, numelm, _
                            conns, ielmname, iprops, topos, numnode, matids, izoneids, elnids, forders, fparams, tids, _
                             barrays, enodes, cids, inodelist)

        'for two-dimensional model
        If cflag <> 0 And numelm > 0 Then


            ' The plane check looks at the first element only, and only when its property is
            ' linear plane strain or axisymmetric.
            ielm = App.feElem
            ' iface receives the normal vector of face 1 as three components, X, Y and Z.
            Dim iface As Object = Nothing

            ' First moves ielm to the first element of the model, whatever its property.
            ielm.First()
            ielm.GetFaceNormal(1, iface)

            If ielm.Prop.type = femap.zElementType.FET_L_PLANE_STRAIN _
                    Or ielm.Prop.type = femap.zElementType.FET_L_AXISYM Then

                If iface(0) <> 0 Then

                End If


                ' A nonzero Y component of the face normal means the mesh lies in XZ, and a
                ' nonzero Z component means XY. Only a normal along X passes.
                If iface(1) <> 0 Then

                    MsgBox("2D model is in XZ plane which is not supported", _
                            VB.MsgBoxStyle.Critical, "Error")

                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "2D model is in XZ plane which is not supported")
                    ' Flush, then Exit Sub. The Finally then closes w, so the file keeps the
                    ' header, settings, systems, nodes and materials written so far.
                    w.Flush()
                    Exit Sub

                End If


                If iface(2) <> 0 Then

                    MsgBox("2D model is in XY plane which is not supported", _
                            VB.MsgBoxStyle.Critical, "Error")

                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                            "2D model is in XY plane which is not supported")

                    ' Same early exit as the XZ case, with the file flushed first.
                    w.Flush()

                    Exit Sub

                End If

            End If
            iface = Nothing

        End If

        ' Elements are counted from 0 for the whole pass, across every property.
        elmcount = 0
        ' The thresholds are recomputed for the element count, in the same way as for nodes.
        For i = 0 To 9

            ' With 3 elements the thresholds are 0, 1, 1, 1, 2, 2, 2, 2, 3, 3. IndexOf finds 1, 2
            ' and 3 at positions 1, 4 and 8, so every element updates the bar.
            percent(i) = CInt(((numelm / 10) * (i + 1)))

        Next

        App.feAppStatusShow(True, numelm)
        ' EGROUP names start at 1, and plane and solid groups share one sequence.
        j = 1
        '********************************2D Plane Strain******************************************
        '*****************************************************************************************


        sp = False

        ' sp selects between the two group loops; False takes the loop right below.
        If sp = True Then
            GoTo Test2DPlaneStrain
        End If

        ' After the Reset above, this Next starts again at the first property, so the rows of
        ' arrayPropInfo line up with ArrayFEprops.
        While prop.Next <> 0


            ' The out-arrays are cleared so each property's call starts empty.
            num = 0
            conns = Nothing
            ielmname = Nothing
            iprops = Nothing
            topos = Nothing
            numnode = Nothing
            matids = Nothing
            izoneids = Nothing
            elnids = Nothing
            forders = Nothing
            fparams = Nothing
            tids = Nothing
            barrays = Nothing
            enodes = Nothing
            cids = Nothing
            inodelist = Nothing


            ' The property rule limits the next GetAllArray to elements of this property.
            eset.Clear()
            ' The rule selects every element whose property ID is prop.ID.
            eset.AddRule(prop.ID, femap.zGroupDefinitionType.FGD_ELEM_BYPROP)


            ' elem.GetAllArray now returns only this property's elements, with num set to their
            ' count.
            numr = elem.GetAllArray(eset.ID, num, conns, ielmname, iprops, topos, numnode, matids, izoneids, elnids, forders, fparams, tids, _
                                    barrays, enodes, cids, inodelist)

            ' A property with no elements writes nothing and leaves j unchanged.
            If num <> 0 Then

                ' Most unsupported types post a message and leave the Sub at once. Properties
                ' after it are then not written, and the file ends after the groups already
                ' written.
                Select Case prop.type

                    Case femap.zElementType.FET_L_ROD
                        'rod

                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Rod element is not supported.")
                        ' Flush pushes the buffered lines to the file before leaving.
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_BAR
                        'bar
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Bar element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_TUBE
                        'tube

                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Tube element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_LINK
                        'link

                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Link element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_BEAM
                        'linear beam
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Linear beam element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_SPRING
                        'spring, damper

                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Spring/Damper element is not supported.")
                        w.Flush()


                    Case femap.zElementType.FET_L_DOF_SPRING
                        'dof spring
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "DOF spring element is not supported.")

                        Exit Sub

                    Case femap.zElementType.FET_L_CURVED_BEAM
                        'curved beam
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Curved beam element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_GAP
                        'gap

                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Gap element is not supported.")
                        w.Flush()
                        Exit Sub

                    ' Plot-only and contact properties fall through with no output and no message.
                    Case femap.zElementType.FET_L_PLOT
                        'plot elem

                    Case femap.zElementType.FET_L_SHEAR, _
                            femap.zElementType.FET_P_SHEAR
                        'shear
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Shear panel element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_MEMBRANE, _
                            femap.zElementType.FET_P_MEMBRANE

                        'membrane
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Membrane element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_BENDING, _
                            femap.zElementType.FET_P_BENDING
                        'bending only
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Bending only element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_PLATE, _
                             femap.zElementType.FET_P_PLATE
                        'plate
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Plate element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_PLANE_STRAIN, _
                             femap.zElementType.FET_L_AXISYM
                        'begin of two-dimensional model
                        cflag = 1
                        ' Setting cflag to 1 here also makes the mesh heat flux, convection and
                        ' radiation loads below use element edges instead of faces.
                        If prop.type = femap.zElementType.FET_L_PLANE_STRAIN Or _
                        prop.type = femap.zElementType.FET_P_PLANE_STRAIN Then
                            sub_num_2d = "PLANAR"

                        ElseIf prop.type = femap.zElementType.FET_L_AXISYM Or _
                        prop.type = femap.zElementType.FET_P_AXISYM Then

                            sub_num_2d = "AXISYMMETRIC"

                        End If

                        ' Counts restart for each property, so the ten-message cap applies per
                        ' property.
                        counterror = 0
                        CountTR6 = 0
                        CountQ8 = 0

                        tr_node_list.Clear()
                        q_node_list.Clear()

                        ' Each element of the property is sorted by topos. Codes 2 and 4 go to the
                        ' triangle and quad lists, 3 and 5 are counted and reported, and any other
                        ' code is passed over without a message.
                        For i = 0 To num - 1

                            If (topos(i) = 2) Then
                                tr_node_list.Add(i)
                            ElseIf (topos(i) = 3) Then
                                CountTR6 = CountTR6 + 1
                                ' At most ten messages are shown for each kind, and the rest are
                                ' counted. With 25 such triangles and 3 such quads, 13 messages
                                ' appear and the summary reports 15 suppressed.
                                If (CountTR6 <= 10) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                            "Triangle element with midside node is not supported.")
                                End If

                            ElseIf (topos(i) = 4) Then
                                q_node_list.Add(i)

                            ElseIf (topos(i) = 5) Then
                                CountQ8 = CountQ8 + 1
                                If (CountQ8 <= 10) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                            "Quadrilateral element with midside node is not supported.")

                                End If

                            End If
                        Next
                        'end of per triangle or quadrilateral
                        If CountTR6 > 10 Or CountQ8 > 10 Then

                            If (CountTR6 > 10) Then
                                ' Only the messages past the tenth are added, so 12 such triangles
                                ' add 2.
                                counterror = counterror + (CountTR6 - 10)
                            End If

                            If (CountQ8 > 10) Then
                                counterror = counterror + (CountQ8 - 10)
                            End If

                            ' One summary line per property, counting both kinds together.
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                             "Message limit reached - above message has been suppressed " + counterror.ToString + " times")

                        End If

                        ' Triangles and quads of one property share one EGROUP, so columns 2 and 4
                        ' both receive the same j.
                        If tr_node_list.Count <> 0 Or q_node_list.Count <> 0 Then
                            'begin of two-dimensional model analysis
                            w.WriteLine("EGROUP " & "TWODSOLID" + _
                                      " NAME=" & j & " SUBTYPE=" & sub_num_2d & _
                                      " MATERIAL=" & prop.matlID & ",")
                            ' prop.title goes between single quotes as it stands.
                            w.WriteLine("       DESCRIPTION='" & prop.title + "'")
                            w.WriteLine("*")

                            ' Each element is written as its ID with a trailing comma, and its
                            ' nodes follow on the next line.
                            w.WriteLine("ENODES GROUP=" & j)
                            ' Triangles are written first, then quads, under the same ENODES
                            ' command and group number.
                            If tr_node_list.Count <> 0 Then
                                enormal = Nothing

                                ' elem is moved to the first listed element so its face normal can
                                ' be read; the other elements of the list are not loaded.
                                elem.Get(conns(tr_node_list(0)))
                                elem.GetFaceNormal(1, enormal)

                                For i = 0 To tr_node_list.Count - 1

                                    ielem = tr_node_list(i)
                                    ' The element ID is right-aligned in 12 columns and followed
                                    ' by a comma. Its node line is then built by the Write calls
                                    ' below.
                                    w.WriteLine("{0,12:d},", conns(ielem))

                                    ' The face normal of the first element in the list orders
                                    ' every element in it: +1 writes the nodes as stored and -1
                                    ' writes them reversed. Any other value, such as a normal not
                                    ' exactly along the axis, writes the element ID with no nodes.
                                    ' cflag is 1 in this branch, so index 0, the X component, is
                                    ' read.
                                    If enormal(cflag - 1) = 1 Then
                                        ' Writes slots 0 to 2 of the element's 20, each
                                        ' right-aligned in 12 columns on one line.
                                        For l = 0 To 2
                                            ' enodes holds 20 slots per element, so the nodes of
                                            ' list entry k start at k * 20.
                                            w.Write("{0,12:d}", enodes(ielem * 20 + l))
                                        Next l
                                    ElseIf enormal(cflag - 1) = -1 Then
                                        For l = 2 To 0 Step -1
                                            w.Write("{0,12:d}", enodes(ielem * 20 + l))
                                        Next l
                                    End If

                                    ' Ends the node line. When the normal is neither +1 nor -1,
                                    ' only this empty line follows the ID.
                                    w.WriteLine("")

                                    ' elmcount counts written elements only; the reported midside
                                    ' ones are not included.
                                    elmcount = elmcount + 1

                                    If (Array.IndexOf(percent, elmcount) > 0) Then

                                        App.feAppStatusUpdate(elmcount)

                                    End If

                                    If (elmcount Mod 1000 = 0) Then
                                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                        "Processing Element " + elmcount.ToString + " ...")
                                    End If

                                Next i

                                ' Column 2 of this property's row gets j, recording that its
                                ' triangles are in group j.
                                arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 2) = j

                            End If

                            If q_node_list.Count <> 0 Then
                                enormal = Nothing


                                ' The quad list takes its own normal from its first quad,
                                ' separately from the triangles.
                                elem.Get(conns(q_node_list(0)))
                                elem.GetFaceNormal(1, enormal)

                                For i = 0 To q_node_list.Count - 1

                                    ielem = q_node_list(i)
                                    w.WriteLine("{0,12:d},", conns(ielem))

                                    If enormal(cflag - 1) = 1 Then
                                        ' Four slots, 0 to 3, in stored order; the reversed branch
                                        ' writes 3 down to 0.
                                        For l = 0 To 3
                                            w.Write("{0,12:d}", enodes(ielem * 20 + l))
                                        Next l
                                    ElseIf enormal(cflag - 1) = -1 Then
                                        For l = 3 To 0 Step -1
                                            w.Write("{0,12:d}", enodes(ielem * 20 + l))
                                        Next l
                                    End If

                                    w.WriteLine("")

                                    elmcount = elmcount + 1

                                    If (Array.IndexOf(percent, elmcount) > 0) Then

                                        App.feAppStatusUpdate(elmcount)

                                    End If

                                    If (elmcount Mod 1000 = 0) Then
                                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                        "Processing Element " + elmcount.ToString + " ...")
                                    End If
                                Next

                                ' Column 4 gets the same j as column 2 when the property has both
                                ' shapes.
                                arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 4) = j

                            End If

                            ' Closes the ENODES block; j then moves on to the next group number.
                            w.WriteLine("*")

                            ' j advances only when a group is written, so EGROUP names stay
                            ' consecutive.
                            j = j + 1

                        End If
                    Case femap.zElementType.FET_P_PLANE_STRAIN
                        'parabolic plane strain
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Parabolic plane strain element is not supported.")
                        w.Flush()

                        Exit Sub

                    Case femap.zElementType.FET_L_LAMINATE_PLATE, _
                            femap.zElementType.FET_P_LAMINATE_PLATE
                        'laminate
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Laminate element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_P_AXISYM
                        'parabolic axisymmetric
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Parabolic axisymmetric element is not supported.")
                        w.Flush()
                        Exit Sub

                    ' Solid properties leave cflag as it was. Once any plane property with
                    ' elements has been met, the mesh loads use edge sets even in a model that
                    ' also holds solids.
                    Case femap.zElementType.FET_L_SOLID
                        'three-dimensional model 

                        counterror3d = 0
                        CountTR4 = 0
                        CountWE6 = 0
                        CountBR20 = 0

                        TetCellList.Clear()
                        PrismCellList.Clear()
                        BricCellList.Clear()

                        ' Topologies 6, 7 and 8 are written, 10, 11 and 12 are counted and
                        ' reported, and any other is dropped with no message.
                        For i = 0 To num - 1

                            If (topos(i) = 6) Then

                                TetCellList.Add(i)

                            ElseIf (topos(i) = 7) Then

                                PrismCellList.Add(i)

                            ElseIf (topos(i) = 8) Then
                                BricCellList.Add(i)

                            ElseIf (topos(i) = 10) Then
                                CountTR4 = CountTR4 + 1

                                If (CountTR4 <= 10) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                            "Tetrahedral element with midside node is not supported.")
                                End If

                            ElseIf (topos(i) = 11) Then
                                CountWE6 = CountWE6 + 1

                                If (CountWE6 <= 10) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                            "Wedge element with midside node is not supported.")
                                End If

                            ElseIf (topos(i) = 12) Then
                                CountBR20 = CountBR20 + 1


                                If (CountBR20 <= 10) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                            "Brick element with midside node is not supported.")
                                End If

                            End If

                        Next

                        ' Same cap as in the plane case, summed over the three kinds into
                        ' counterror3d.
                        If CountTR4 > 10 Or CountWE6 > 10 Or CountBR20 > 10 Then

                            If (CountTR4 > 10) Then
                                counterror3d = counterror3d + (CountTR4 - 10)
                            End If
                            If (CountWE6 > 10) Then
                                counterror3d = counterror3d + (CountWE6 - 10)
                            End If
                            If (CountBR20 > 10) Then
                                counterror3d = counterror3d + (CountBR20 - 10)
                            End If
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                             "Message limit reached - above message has been suppressed " + counterror3d.ToString + " times")

                        End If

                        If TetCellList.Count <> 0 Or PrismCellList.Count <> 0 _
                            Or BricCellList.Count <> 0 Then

                            ' DEGEN=UNUSED is fixed text. MATERIAL is the property's material ID,
                            ' from the same IDs that were listed for the material writer.
                            w.WriteLine("EGROUP " & _
                                        "THREEDSOLID" & " NAME=" & _
                                        j & " MATERIAL=" & prop.matlID & " DEGEN=UNUSED,")
                            w.WriteLine("       DESCRIPTION='" & prop.title + "'")

                            w.WriteLine("*")

                            ' Tets, prisms and bricks of one property share this ENODES command
                            ' and group number.
                            w.WriteLine("ENODES GROUP=" & j)
                            If TetCellList.Count <> 0 Then

                                For i = 0 To TetCellList.Count - 1

                                    ielem = TetCellList(i)
                                    ' Same 12-column ID and trailing comma as in the plane case.
                                    w.WriteLine("{0,12:d},", conns(ielem))

                                    ' Four nodes per tet on one line, taken through the tetra
                                    ' table.
                                    For l = 0 To 3

                                        w.Write("{0,12:d}", enodes(ielem * 20 + tetra(l)))

                                    Next l

                                    w.WriteLine("")

                                    elmcount = elmcount + 1

                                    If (Array.IndexOf(percent, elmcount) > 0) Then

                                        App.feAppStatusUpdate(elmcount)

                                    End If

                                    If (elmcount Mod 1000 = 0) Then
                                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                        "Processing Element " + elmcount.ToString + " ...")
                                    End If

                                Next

                                ' Column 6 records the tets' group.
                                arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 6) = j

                            End If
                            If PrismCellList.Count <> 0 Then

                                For i = 0 To PrismCellList.Count - 1

                                    ielem = PrismCellList(i)
                                    w.WriteLine("{0,12:d},", conns(ielem))

                                    ' The prism's first line takes slots 4, 5, 6 and 4 from the
                                    ' prism table.
                                    For l = 0 To 3

                                        w.Write("{0,12:d}", enodes(ielem * 20 + prism(l)))

                                    Next l
                                    ' The comma carries the eight-node list onto the next line.
                                    w.WriteLine(",")

                                    ' The second line takes slots 0, 1, 2 and 0, ending the
                                    ' eight-entry node list.
                                    For l = 4 To 7

                                        w.Write("{0,12:d}", enodes(ielem * 20 + prism(l)))

                                    Next l
                                    w.WriteLine("")

                                    elmcount = elmcount + 1

                                    If (Array.IndexOf(percent, elmcount) > 0) Then

                                        App.feAppStatusUpdate(elmcount)

                                    End If

                                    If (elmcount Mod 1000 = 0) Then
                                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                        "Processing Element " + elmcount.ToString + " ...")
                                    End If
                                Next
                                ' Column 7 records the prisms' group, the same j as the tets of
                                ' this property.
                                arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 7) = j

                            End If

                            If BricCellList.Count <> 0 Then

                                For i = 0 To BricCellList.Count - 1

                                    ielem = BricCellList(i)
                                    w.WriteLine("{0,12:d},", conns(ielem))

                                    ' The first four brick entries come from hexa positions 0 to
                                    ' 3, which hold slots 4 to 7.
                                    For l = 0 To 3

                                        w.Write("{0,12:d}", enodes(ielem * 20 + hexa(l)))

                                    Next l
                                    w.WriteLine(",")

                                    For l = 4 To 7

                                        w.Write("{0,12:d}", enodes(ielem * 20 + hexa(l)))

                                    Next l
                                    w.WriteLine("")

                                    elmcount = elmcount + 1

                                    If (Array.IndexOf(percent, elmcount) > 0) Then

                                        App.feAppStatusUpdate(elmcount)

                                    End If

                                    If (elmcount Mod 1000 = 0) Then
                                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                        "Processing Element " + elmcount.ToString + " ...")
                                    End If

                                Next
                                ' Column 8 records the bricks' group.
                                arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 8) = j

                            End If
                            w.WriteLine("*")
                            ' One group number per solid property, however many shapes it held.
                            j = j + 1

                        End If

                    Case femap.zElementType.FET_P_SOLID
                        'parabolic solid
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Parabolic solid element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_MASS
                        'mass
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Mass element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_MASS_MATRIX
                        'mass matrix
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "MassMatrix element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_RIGID
                        'rigid link
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Rigid element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_GENERAL_MATRIX
                        'general matrix
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "StiffnessMatrix element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_CURVED_TUBE
                        'curved tube

                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Curved tube element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_PLOT_PLATE
                        'plate plot

                    Case femap.zElementType.FET_L_SLIDE_LINE
                        'slide line
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Slide line element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_CONTACT
                        'contact
                    Case femap.zElementType.FET_L_AXISYM_SHELL, femap.zElementType.FET_P_AXISYM_SHELL
                        'axisymmetric shell
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Axisymmetric shell element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_P_BEAM
                        'quadratic beam
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Parabolic beam element is not supported.")
                        w.Flush()
                        Exit Sub

                    Case femap.zElementType.FET_L_WELD
                        'weld
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Weld/Fastener element is not supported.")
                        w.Flush()
                        Exit Sub

                End Select


            End If
        End While

        ' Skips the alternate group loop below.
        GoTo Analysis_End

        '********************************2D Plane Strain******************************************
        '*****************************************************************************************
Test2DPlaneStrain:
        ' In this variant each shape of a property gets its own EGROUP, node lists are tab
        ' separated on one line, and no unsupported type is reported.
        While prop.Next <> 0


            num = 0
            conns = Nothing
            ielmname = Nothing
            iprops = Nothing
            topos = Nothing
            numnode = Nothing
            matids = Nothing
            izoneids = Nothing
            elnids = Nothing
            forders = Nothing
            fparams = Nothing
            tids = Nothing
            barrays = Nothing
            enodes = Nothing
            cids = Nothing
            inodelist = Nothing


            eset.Clear()
            eset.AddRule(prop.ID, femap.zGroupDefinitionType.FGD_ELEM_BYPROP)


            numr = elem.GetAllArray(eset.ID, num, conns, ielmname, iprops, topos, numnode, matids, izoneids, elnids, forders, fparams, tids, _
                                    barrays, enodes, cids, inodelist)

            ' Same empty-property rule as the first loop.
            If num <> 0 Then

                Select Case prop.type


                    Case femap.zElementType.FET_L_PLANE_STRAIN, _
                             femap.zElementType.FET_L_AXISYM
                        'begin of two-dimensional model
                        cflag = 1
                        If prop.type = femap.zElementType.FET_L_PLANE_STRAIN Or _
                        prop.type = femap.zElementType.FET_P_PLANE_STRAIN Then
                            sub_num_2d = "PLANAR"

                        ElseIf prop.type = femap.zElementType.FET_L_AXISYM Or _
                        prop.type = femap.zElementType.FET_P_AXISYM Then

                            sub_num_2d = "AXISYMMETRIC"

                        End If

                        tr_node_list.Clear()
                        q_node_list.Clear()

                        ' Only codes 2 and 4 are kept here; midside and other topologies are
                        ' dropped without a count.
                        For i = 0 To num - 1

                            If (topos(i) = 2) Then
                                tr_node_list.Add(i)
                            ElseIf (topos(i) = 4) Then
                                q_node_list.Add(i)
                            End If
                        Next
                        'end of per triangle or quadrilateral

                        'begin of two-dimensional model analysis
                        If tr_node_list.Count <> 0 Then
                            ' Triangles get their own group j and quads the next, so a property
                            ' with both uses two names.
                            w.WriteLine("EGROUP " & "TWODSOLID" + _
                                      " NAME=" & j & " SUBTYPE=" & sub_num_2d & _
                                      " MATERIAL=" & prop.matlID & ",")
                            w.WriteLine("       DESCRIPTION='" & prop.title + "'")
                            w.WriteLine("*")

                            w.WriteLine("ENODES GROUP=" & j)
                            enormal = Nothing

                            elem.Get(conns(tr_node_list(0)))
                            elem.GetFaceNormal(1, enormal)

                            For i = 0 To tr_node_list.Count - 1

                                ielem = tr_node_list(i)
                                ' The ID and nodes are separated by tabs on one line, with a tab
                                ' after the last node as well.
                                w.Write(conns(ielem) & ControlChars.Tab)


                                If enormal(cflag - 1) = 1 Then
                                    For l = 0 To 2

                                        w.Write(enodes(ielem * 20 + l) & ControlChars.Tab)

                                    Next l
                                ElseIf enormal(cflag - 1) = -1 Then
                                    For l = 2 To 0 Step -1

                                        w.Write(enodes(ielem * 20 + l) & ControlChars.Tab)

                                    Next l
                                End If


                                w.WriteLine("")

                                elmcount = elmcount + 1

                                If (Array.IndexOf(percent, elmcount) > 0) Then

                                    App.feAppStatusUpdate(elmcount)

                                End If

                                If (elmcount Mod 1000 = 0) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                    "Processing Element " + elmcount.ToString + " ...")
                                End If

                            Next i

                            w.WriteLine("*")
                            ' Column 2 gets the triangle group and column 4 below the quad group,
                            ' which in this loop differ.
                            arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 2) = j
                            j = j + 1

                        End If

                        If q_node_list.Count <> 0 Then
                            w.WriteLine("EGROUP " & "TWODSOLID" + _
                                      " NAME=" & j & " SUBTYPE=" & sub_num_2d & _
                                      " MATERIAL=" & prop.matlID & ",")
                            w.WriteLine("       DESCRIPTION='" & prop.title + "'")
                            w.WriteLine("*")

                            w.WriteLine("ENODES GROUP=" & j)
                            enormal = Nothing


                            elem.Get(conns(q_node_list(0)))
                            elem.GetFaceNormal(1, enormal)

                            For i = 0 To q_node_list.Count - 1

                                ielem = q_node_list(i)
                                w.Write(conns(ielem) & ControlChars.Tab)


                                If enormal(cflag - 1) = 1 Then
                                    For l = 0 To 3

                                        w.Write(enodes(ielem * 20 + l) & ControlChars.Tab)

                                    Next l

                                ElseIf enormal(cflag - 1) = -1 Then
                                    For l = 3 To 0 Step -1
                                        w.Write(enodes(ielem * 20 + l) & ControlChars.Tab)

                                    Next l
                                End If


                                w.WriteLine("")

                                elmcount = elmcount + 1

                                If (Array.IndexOf(percent, elmcount) > 0) Then

                                    App.feAppStatusUpdate(elmcount)

                                End If

                                If (elmcount Mod 1000 = 0) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                    "Processing Element " + elmcount.ToString + " ...")
                                End If
                            Next

                            w.WriteLine("*")
                            arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 4) = j
                            j = j + 1

                        End If

                    Case femap.zElementType.FET_L_SOLID
                        'three-dimensional model 

                        TetCellList.Clear()
                        PrismCellList.Clear()
                        BricCellList.Clear()

                        For i = 0 To num - 1

                            If (topos(i) = 6) Then

                                TetCellList.Add(i)

                            ElseIf (topos(i) = 7) Then

                                PrismCellList.Add(i)

                            ElseIf (topos(i) = 8) Then
                                BricCellList.Add(i)

                            End If

                        Next

                        ' Each solid shape gets its own EGROUP, so columns 6, 7 and 8 can hold
                        ' three different numbers.
                        If TetCellList.Count <> 0 Then

                            w.WriteLine("EGROUP " & _
                                        "THREEDSOLID" & " NAME=" & _
                                        j & " MATERIAL=" & prop.matlID & " DEGEN=UNUSED,")
                            w.WriteLine("       DESCRIPTION='" & prop.title + "'")

                            w.WriteLine("*")

                            w.WriteLine("ENODES GROUP=" & j)

                            For i = 0 To TetCellList.Count - 1

                                ielem = TetCellList(i)
                                w.Write(conns(ielem) & ControlChars.Tab)
                                For l = 0 To 3
                                    w.Write(enodes(ielem * 20 + tetra(l)) & ControlChars.Tab)

                                Next l

                                w.WriteLine("")

                                elmcount = elmcount + 1

                                If (Array.IndexOf(percent, elmcount) > 0) Then

                                    App.feAppStatusUpdate(elmcount)

                                End If

                                If (elmcount Mod 1000 = 0) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                    "Processing Element " + elmcount.ToString + " ...")
                                End If

                            Next

                            w.WriteLine("*")
                            arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 6) = j
                            j = j + 1
                        End If

                        If PrismCellList.Count <> 0 Then

                            w.WriteLine("EGROUP " & _
                                        "THREEDSOLID" & " NAME=" & _
                                        j & " MATERIAL=" & prop.matlID & " DEGEN=UNUSED,")
                            w.WriteLine("       DESCRIPTION='" & prop.title + "'")

                            w.WriteLine("*")

                            w.WriteLine("ENODES GROUP=" & j)

                            For i = 0 To PrismCellList.Count - 1

                                ielem = PrismCellList(i)
                                w.Write(conns(ielem) & ControlChars.Tab)
                                ' All eight prism entries go on one tab-separated line.
                                For l = 0 To 7
                                    w.Write(enodes(ielem * 20 + prism(l)) & ControlChars.Tab)

                                Next l
                                w.WriteLine("")


                                elmcount = elmcount + 1

                                If (Array.IndexOf(percent, elmcount) > 0) Then

                                    App.feAppStatusUpdate(elmcount)

                                End If

                                If (elmcount Mod 1000 = 0) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                    "Processing Element " + elmcount.ToString + " ...")
                                End If
                            Next

                            w.WriteLine("*")
                            arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 7) = j
                            j = j + 1
                        End If

                        If BricCellList.Count <> 0 Then

                            w.WriteLine("EGROUP " & _
                                        "THREEDSOLID" & " NAME=" & _
                                        j & " MATERIAL=" & prop.matlID & " DEGEN=UNUSED,")
                            w.WriteLine("       DESCRIPTION='" & prop.title + "'")

                            w.WriteLine("*")

                            w.WriteLine("ENODES GROUP=" & j)

                            For i = 0 To BricCellList.Count - 1

                                ielem = BricCellList(i)
                                w.Write(conns(ielem) & ControlChars.Tab)
                                For l = 0 To 7
                                    ' All eight brick entries on one line, in hexa order.
                                    w.Write(enodes(ielem * 20 + hexa(l)) & ControlChars.Tab)

                                Next l
                                w.WriteLine("")

                                elmcount = elmcount + 1

                                If (Array.IndexOf(percent, elmcount) > 0) Then

                                    App.feAppStatusUpdate(elmcount)

                                End If

                                If (elmcount Mod 1000 = 0) Then
                                    App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                                                    "Processing Element " + elmcount.ToString + " ...")
                                End If

                            Next

                            w.WriteLine("*")
                            arrayPropInfo(ArrayFEprops.IndexOf(prop.ID), 8) = j
                            j = j + 1
                        End If



                End Select


            End If
        End While

' Both group loops end here; elmcount and the status bar are shared by them.
Analysis_End:


        ' The total counts written elements only, so midside elements and skipped topologies are
        ' left out.
        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                elmcount & " Element(s) Translated.")
        App.feAppStatusShow(False, 0)

        '******************************** Write Time Function ***********************************
        '*****************************************************************************************

        Dim ifunc As femap.Function = App.feFunction
        ' funid and fname receive the function's point arrays, written as x and y pairs.
        Dim funid As Object
        Dim fname As Object
        Dim ifuncnt As Integer


        ' Every time function is written here, used or not; the unused ones are deleted near the
        ' end.
        While ifunc.Next <> 0
            ' Cleared so each GetFunctionList call fills fresh arrays.
            funid = Nothing
            fname = Nothing

            ' Functions of any type other than FTB_TIME write nothing here.
            Select Case ifunc.type
                Case femap.zFunctionType.FTB_NONE

                Case femap.zFunctionType.FTB_TIME
                    ' Each point is written as an x, y pair, each in 21 columns of scientific
                    ' notation with 12 decimals.
                    ifunc.GetFunctionList(ifuncnt, funid, fname)

                    ' Time functions are named by FEMAP ID plus one, so FEMAP function 3 becomes
                    ' TIMEFUNCTION 4. Every load that stores loadid + 1 relies on this shift.
                    w.WriteLine("TIMEFUNCTION NAME=" _
                                + CStr(ifunc.ID + 1))
                    ' CLEAR follows the name and comes before the points.
                    w.WriteLine("CLEAR")

                    ' ifuncnt, set by GetFunctionList, is the number of points.
                    For i = 0 To ifuncnt - 1

                        w.WriteLine("{0,21:e12}{1,21:e12}", funid(i), fname(i))


                    Next

                    w.WriteLine("*")

            End Select

        End While

        '***************************** Load Condition Module ***************************************
        '*******************************************************************************************

        '=================================
        ' Define Nodal Loads
        '=================================

        Dim loadset As femap.LoadSet = App.feLoadSet
        ' loaddef is filled by NextLoadDef with each definition of the active set in turn.
        Dim loaddef As femap.LoadDefinition = App.feLoadDefinition

        ' These objects act as cursors: NextLoad fills the one that matches each definition's
        ' kind.
        Dim meshloads As femap.LoadMesh = App.feLoadMesh
        Dim geomloads As femap.LoadGeom = App.feLoadGeom
        Dim tmploads As femap.LoadNTemp = App.feLoadNTemp
        Dim tmploade As femap.LoadETemp = App.feLoadETemp

        ' fxnsid collects the one-dimensional function IDs written through one_d_function; they
        ' are checked for non-time types at the end.
        Dim fxnsid As ArrayList = New ArrayList


        Dim ltype As Integer
        Dim activeset As Integer
        ' load and loadid take the values of the last load read in a definition, and they are not
        ' cleared between definitions.
        Dim load As Double
        Dim loadid As Integer
        Dim convc As Double
        Dim convt As Double
        Dim convcid As Integer
        Dim convtid As Integer
        Dim emiss As Double
        Dim absor As Double
        Dim Vfact As Double
        Dim emissid As Integer
        Dim etfuncid As Integer
        Dim absorid As Integer
        Dim Vfactid As Integer
        Dim napply As Integer
        Dim tf As Integer
        Dim nodeset As Integer
        Dim eflag As Integer
        Dim lid As Integer
        Dim fid As Integer

        ' napply numbers APPLY-LOAD rows, and nodeset, fid and lid name node sets, element-face
        ' sets and element-edge sets. They count on across all definitions and are then handed to
        ' the boundary and initial condition routines.
        napply = 1
        tf = 1
        nodeset = 1
        ' eflag stays 1 here and is passed to the initial condition routine.
        eflag = 1
        lid = 1
        fid = 1

        Dim meqs As New ArrayList    ' array for T=
        Dim sets As New ArrayList    ' array for TEMPERATURE node sets
        ' emeqs holds the function ID plus one for each TEMPERATURE row, matching meqs and sets by
        ' index.
        Dim emeqs As New ArrayList
        Dim emqs As New ArrayList
        Dim hmeqs As New ArrayList
        Dim hms As New ArrayList
        Dim qdmeqs As New ArrayList  ' array for Q''=
        Dim qdsets As New ArrayList  ' array for NODAL-HEATFLOW node sets
        Dim qdmeshqs As New ArrayList    ' Array Q= for nodal heatflux
        Dim qmeqs As New ArrayList   ' array for Q=
        Dim qmshsets As New ArrayList
        Dim qmsets As New ArrayList  ' array for BOUNDARY-CONDITION HEATFLUX
        Dim qmeshqs As New ArrayList
        Dim qboundid As New ArrayList
        Dim qboundiflag As New ArrayList
        Dim qboundselected As New ArrayList
        Dim qboundsets As New ArrayList
        ' qblist, qvlist and qnodeilist hold the node, heat flux and shifted function of each
        ' expanded nodal heat flow, later written as concentrated loads.
        Dim qblist As New ArrayList
        Dim qvlist As New ArrayList
        Dim hmset As New ArrayList
        Dim qnodeilist As New ArrayList
        Dim ems As New ArrayList
        Dim emshs As New ArrayList
        Dim meshfxnsid As New ArrayList

        ' Every load set is visited, but only the active one enters the branch below.
        While loadset.Next <> 0

            ' Only the active load set is written and the others are passed over, so the lists
            ' below gather loads from that one set.
            If loadset.ID = loadset.Active Then
                activeset = loadset.ID

                ' NextLoadDef fills loaddef with the set's definitions in turn and returns False
                ' when none are left.
                Do While loadset.NextLoadDef(loaddef)

                    ' Load types are compared as integers. Codes not listed fall through the
                    ' Select with no output and no message.
                    ltype = CInt(loaddef.loadType)


                    Select Case ltype

                        'heat
                        Case 9
                            ' nodal temperature
                            w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")


                            ' Every load's node goes into the set, but magnitude and function are
                            ' overwritten on each pass, so the whole definition takes those of its
                            ' last load.
                            Do While loaddef.NextLoad(tmploads)

                                ' The load's ID is written as the node-set entry, one line per
                                ' load.
                                w.WriteLine(tmploads.ID)
                                load = tmploads.temp
                                loadid = tmploads.Function

                            Loop


                            w.WriteLine("*")

                            ' The definition ID names the LOAD, and the APPLY-LOAD row refers back
                            ' to it through meqs.
                            w.WriteLine("LOAD TEMPERATURE NAME=" _
                                    + CStr(loaddef.ID) + " MAGNITUD=" _
                                    + CStr(load))
                            w.WriteLine("*")

                            meqs.Add(loaddef.ID) ' array for whole set: T=2
                            sets.Add(nodeset) ' array of nodes
                            emeqs.Add(loadid + 1) ' list of QT=2
                            ftarray.Add(loadid)
                            nodeset = nodeset + 1


                        Case 10
                            ' nodal heat flow

                            w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")

                            Do While loaddef.NextLoad(meshloads)

                                ' Each load's meshID is written as the node-set entry.
                                w.WriteLine(meshloads.meshID)
                                load = meshloads.HeatFlux
                                loadid = meshloads.LoadFunction

                            Loop


                            w.WriteLine("*")

                            w.WriteLine("LOAD NODAL-HEATFLOW NAME=" _
                                    + CStr(loaddef.ID) + "  MAGNITUDE=" _
                                    + CStr(load))
                            w.WriteLine("*")

                            ' These three entries make one NODAL-HEATFLOW row of APPLY-LOAD.
                            qdmeqs.Add(loaddef.ID)
                            qdsets.Add(nodeset)
                            qdmeshqs.Add(loadid + 1)
                            ftarray.Add(loadid)
                            nodeset = nodeset + 1

                        Case 11
                            ' heat generation on nodes

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Heat generation on nodes is not supported in Load Set " & loadset.ID & ".")

                        Case 43

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Temperature on element is not supported in Load Set " & loadset.ID & _
                                ", please define it on nodes.")

                        Case 44
                            'Heat Flux = (W/m**2)
                            If cflag = 0 Then
                                ' With cflag 0 the load goes on an element face set named by fid,
                                ' otherwise on an edge set named by lid.
                                w.WriteLine("ELFACESET NAME=" + CStr(fid) + " OPTION=ELFACE")
                            Else
                                w.WriteLine("ELEDGESET NAME=" + CStr(lid) + " OPTION=ELEDGE")
                            End If

                            Do While loaddef.NextLoad(meshloads)

                                ' Called once per load while the set is open; it also receives the
                                ' property table built during the element pass and a label for the
                                ' load kind.
                                Loads.LoadMesh_edge_faceset(meshloads, arrayPropInfo, ArrayFEprops, w, "Heat flux")
                                load = meshloads.HeatFlux
                                loadid = meshloads(0)

                            Loop


                            ' Closes the set opened before the loop.
                            w.WriteLine("*")

                            w.WriteLine("LOAD HEATFLUX NAME=" _
                                              + CStr(loaddef.ID) + " MAGNITUD=" _
                                              + CStr(load))
                            w.WriteLine("*")

                            qmeqs.Add(loaddef.ID)   ' array for element set Q=
                            ' The counter advanced here has to match the set kind written above,
                            ' or later set names would repeat.
                            If cflag = 0 Then
                                qmshsets.Add("ELEMENT-FACE " & fid)
                                fid = fid + 1
                            Else
                                qmshsets.Add("ELEMENT-EDGE " & lid)    ' BOUNDARY-CONDITION HEATFLUX edge set
                                lid = lid + 1
                            End If

                            ' The shifted ID goes to APPLY-LOAD and the raw ID into ftarray, as
                            ' for every other load.
                            qmeshqs.Add(loadid + 1)
                            ftarray.Add(loadid)


                        Case 45
                            'convection

                            If cflag = 0 Then
                                w.WriteLine("ELFACESET NAME=" + CStr(fid) + " OPTION=ELFACE")
                            Else
                                w.WriteLine("ELEDGESET NAME=" + CStr(lid) + " OPTION=ELEDGE")
                            End If

                            Do While loaddef.NextLoad(meshloads)

                                Loads.LoadMesh_edge_faceset(meshloads, arrayPropInfo, ArrayFEprops, w, "Convection")
                                convc = meshloads.ConvectionCoeff
                                convt = meshloads.temp
                                ' The coefficient function and ambient temperature function of the
                                ' last load read.
                                convcid = meshloads.LoadFunction
                                convtid = meshloads.TempVsTime

                            Loop


                            w.WriteLine("*")

                            'must write time funtion here
                            If (convcid <> Nothing) Then

                                ' For an Integer, Nothing is 0, so this tests for a nonzero
                                ' function ID. These functions are written under their raw ID, the
                                ' same value H-FUNCTION and ET-FUNCTION give below without the
                                ' one-step shift.
                                Loads.one_d_function(convcid, w)
                                ' Recorded for the type check made before the initial conditions.
                                fxnsid.Add(convcid)

                            End If

                            ' The temperature function is written only when it differs from the
                            ' coefficient function, so a shared ID is defined once. fxnsid
                            ' collects both for the type check at the end.
                            If (convtid <> Nothing And convtid <> convcid) Then

                                Loads.one_d_function(convtid, w)
                                fxnsid.Add(convtid)

                            End If



                            If cflag = 0 Then
                                w.WriteLine("BOUNDARY-CONDITION CONVECTION NAME=" + CStr(loaddef.ID) + " GTYPE=ELFACESET,")
                                ' H-FUNCTION and ET-FUNCTION carry the raw IDs, 0 when none is
                                ' set.
                                w.WriteLine("                   H=" + CStr(convc) + " H-FUNCTION=" + CStr(convcid) + " ET=" + CStr(convt) + " ET-FUNCTION=" + CStr(convtid))
                                ' The set name followed by two zeros forms the single data row of
                                ' this condition.
                                w.WriteLine(fid & " 0 0")

                                ' fid moves on after the condition, so the next definition opens a
                                ' new set.
                                fid = fid + 1
                            Else
                                w.WriteLine("BOUNDARY-CONDITION CONVECTION NAME=" + CStr(loaddef.ID) + " GTYPE=ELEDGESET,")
                                w.WriteLine("                   H=" + CStr(convc) + " H-FUNCTION=" + CStr(convcid) + " ET=" + CStr(convt) + " ET-FUNCTION=" + CStr(convtid))
                                ' The edge variant names the lid set, in the same three-value row.
                                w.WriteLine(lid & " 0 0")

                                lid = lid + 1
                            End If

                            w.WriteLine("*")

                        Case 46
                            'radiation

                            If cflag = 0 Then
                                w.WriteLine("ELFACESET NAME=" + CStr(fid) + " OPTION=ELFACE")
                            Else
                                w.WriteLine("ELEDGESET NAME=" + CStr(lid) + " OPTION=ELEDGE")
                            End If


                            Do While loaddef.NextLoad(meshloads)

                                ' The label passed identifies radiation to the set writer, as the
                                ' other labels do for heat flux and convection.
                                Loads.LoadMesh_edge_faceset(meshloads, arrayPropInfo, ArrayFEprops, w, "Radiation")
                                emiss = meshloads.Emissivity
                                ' absor holds the load's temp, which is written as ET below.
                                absor = meshloads.temp
                                Vfact = meshloads.ViewFactor
                                ' The function IDs read from the last load of the definition.
                                emissid = meshloads.EmissivityFunc
                                etfuncid = meshloads.TempVsTime
                                absorid = meshloads.AbsorptivityVsTemp
                                Vfactid = meshloads.ViewFactorVsTime

                            Loop


                            w.WriteLine("*")

                            'must write time funtion here
                            If (emissid <> Nothing) Then

                                Loads.one_d_function(emissid, w)
                                fxnsid.Add(emissid)
                            End If

                            ' Absorptivity and view-factor functions are only reported; they are
                            ' neither written nor recorded.
                            If (absorid <> Nothing) Then
                                main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Temperature dependency of absorptivity is not supported in load definition '" _
                                        & CStr(loaddef.ID) & ".." & loaddef.title & "'")
                            End If

                            ' As for convection, an ET function equal to the emissivity function
                            ' is not written a second time.
                            If (etfuncid <> Nothing And etfuncid <> emissid) Then
                                Loads.one_d_function(etfuncid, w)
                                fxnsid.Add(etfuncid)
                            End If

                            If (Vfactid <> Nothing) Then
                                main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Time dependency of the view factor is not supported in load definition '" _
                                        & CStr(loaddef.ID) & ".." & loaddef.title & "'")

                            End If

                            If cflag = 0 Then

                                w.WriteLine("BOUNDARY-CONDITION RADIATION NAME=" + CStr(loaddef.ID) + " GTYPE=ELFACESET VF=" + CStr(Vfact) + ",")
                                ' SIGMA and C2 come from the load set, so all radiation conditions
                                ' in one set share them.
                                w.WriteLine("                   SIGMA=" + CStr(loadset.StefanBoltzmann) + " C2=" + CStr(loadset.TempOffset) + " E=" + CStr(emiss) + " E-FUNCTION=" + CStr(emissid) + ",")
                                ' ET is absor, the load's temperature.
                                w.WriteLine("                   ET=" + CStr(absor) + " ET-FUNCTION=" + CStr(etfuncid))
                                w.WriteLine(fid & " 0 0")
                                fid = fid + 1
                            Else

                                w.WriteLine("BOUNDARY-CONDITION RADIATION NAME=" + CStr(loaddef.ID) + " GTYPE=ELEDGESET VF=" + CStr(Vfact) + ",")
                                w.WriteLine("                   SIGMA=" + CStr(loadset.StefanBoltzmann) + " C2=" + CStr(loadset.TempOffset) + " E=" + CStr(emiss) + " E-FUNCTION=" + CStr(emissid) + ",")
                                w.WriteLine("                   ET=" + CStr(absor) + " ET-FUNCTION=" + CStr(etfuncid))
                                w.WriteLine(lid & " 0 0")
                                lid = lid + 1
                            End If


                            w.WriteLine("*")

                        Case 47

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Heat generation on elements is not supported in Load Set " & loadset.ID & ".")

                            '========================
                            ' Point Loads
                            '========================

                        Case 89
                            ' temperature

                            w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")

                            ' Each point load adds its nodes to the open set through
                            ' point_nodeset, which receives the set name.
                            Do While loaddef.NextLoad(geomloads)
                                Loads.point_nodeset(geomloads, nodeset, w)
                                load = geomloads.temp
                                ' Point temperatures take their function from TempVsTime, point
                                ' heat loads below from LoadFunction.
                                loadid = geomloads.TempVsTime


                            Loop

                            w.WriteLine("*")

                            w.WriteLine("LOAD TEMPERATURE NAME=" _
                                    + CStr(loaddef.ID) + "  MAGNITUDE=" _
                                    + CStr(load))
                            w.WriteLine("*")

                            meqs.Add(loaddef.ID)
                            sets.Add(nodeset)
                            emeqs.Add(loadid + 1)
                            ftarray.Add(loadid)
                            nodeset = nodeset + 1

                        Case 90
                            ' heat load

                            w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")

                            Do While loaddef.NextLoad(geomloads)
                                Loads.point_nodeset(geomloads, nodeset, w)
                                load = geomloads.HeatFlux
                                loadid = geomloads.LoadFunction


                            Loop

                            w.WriteLine("*")

                            w.WriteLine("LOAD NODAL-HEATFLOW NAME=" _
                                              + CStr(loaddef.ID) + "  MAGNITUDE=" _
                                              + CStr(load))
                            w.WriteLine("*")

                            qdmeqs.Add(loaddef.ID)
                            qdsets.Add(nodeset)
                            qdmeshqs.Add(loadid + 1)
                            ftarray.Add(loadid)
                            nodeset = nodeset + 1

                        Case 91

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Heat generation on points is not supported in Load Set " & loadset.ID & ".")

                        ' The ranges 92 to 101, 144 to 153 and 184 to 193 are reported as fluid
                        ' loads and write nothing.
                        Case 92 To 101

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Fluid loads are not supported in Load Set " & loadset.ID & ".")
                            '========================
                            ' Curve Loads
                            '========================

                        Case 133

                            ' Curve temperatures are written the same way as point temperatures,
                            ' through curve_nodeset.
                            w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")

                            Do While loaddef.NextLoad(geomloads)
                                Loads.curve_nodeset(geomloads, nodeset, w)
                                load = geomloads.temp
                                loadid = geomloads.TempVsTime

                            Loop

                            w.WriteLine("*")

                            w.WriteLine("LOAD TEMPERATURE NAME=" _
                                    + CStr(loaddef.ID) + "  MAGNITUDE=" _
                                    + CStr(load))
                            w.WriteLine("*")

                            meqs.Add(loaddef.ID)
                            sets.Add(nodeset)
                            emeqs.Add(loadid + 1)
                            ftarray.Add(loadid)
                            nodeset = nodeset + 1

                        ' These codes are accepted with no output and no message.
                        Case 134, 135, 136

                        Case 137

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                 "Heat generation on curves is not supported in Load Set " & loadset.ID & ".")


                        Case 139
                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Temperature on elements is not supported in Load Set " & loadset.ID & _
                                ", please define it on nodes")

                        Case 140
                            'Heat flux on an element edge

                            w.WriteLine("ELEDGESET NAME=" + CStr(lid) + " OPTION=ELEDGE")

                            ' Curve heat flux goes on element edges whatever cflag is.
                            Do While loaddef.NextLoad(geomloads)
                                ' curve_edgeset receives lid, the name of the set opened above,
                                ' together with the property table.
                                Loads.curve_edgeset(geomloads, lid, arrayPropInfo, ArrayFEprops, w)
                                load = geomloads.HeatFlux
                                loadid = geomloads.LoadFunction

                            Loop

                            w.WriteLine("*")

                            w.WriteLine("LOAD HEATFLUX NAME=" _
                                    + CStr(loaddef.ID) + " MAGNITUD=" _
                                    + CStr(load))
                            w.WriteLine("*")


                            qmeqs.Add(loaddef.ID)
                            ' Curve heat flux is always recorded as an edge set, unlike mesh heat
                            ' flux.
                            qmshsets.Add("ELEMENT-EDGE " & lid)
                            qmeshqs.Add(loadid + 1)
                            ftarray.Add(loadid)
                            lid = lid + 1

                        Case 141

                            w.WriteLine("ELEDGESET NAME=" + CStr(lid) + " OPTION=ELEDGE")

                            Do While loaddef.NextLoad(geomloads)
                                Loads.curve_edgeset(geomloads, lid, arrayPropInfo, ArrayFEprops, w)
                                convc = geomloads.ConvectionCoeff
                                convt = geomloads.temp
                                convcid = geomloads.LoadFunction
                                convtid = geomloads.TempVsTime

                            Loop

                            w.WriteLine("*")

                            'must write time funtion here
                            If (convcid <> Nothing) Then

                                Loads.one_d_function(convcid, w)
                                fxnsid.Add(convcid)
                            End If

                            If (convtid <> Nothing And convtid <> convcid) Then
                                Loads.one_d_function(convtid, w)
                                fxnsid.Add(convtid)
                            End If

                            w.WriteLine("BOUNDARY-CONDITION CONVECTION NAME=" + CStr(loaddef.ID) + " GTYPE=ELEDGESET,")
                            w.WriteLine("                   H=" + CStr(convc) + " H-FUNCTION=" + CStr(convcid) + " ET=" + CStr(convt) + " ET-FUNCTION=" + CStr(convtid))
                            ' The edge-set name followed by two zeros, as in the mesh form.
                            w.WriteLine(lid & " 0 0")


                            w.WriteLine("*")
                            lid = lid + 1

                        Case 142

                            w.WriteLine("ELEDGESET NAME=" + CStr(lid) + " OPTION=ELEDGE")

                            Do While loaddef.NextLoad(geomloads)
                                Loads.curve_edgeset(geomloads, lid, arrayPropInfo, ArrayFEprops, w)
                                emiss = geomloads.Emissivity
                                absor = geomloads.temp
                                Vfact = geomloads.ViewFactor
                                emissid = geomloads.EmissivityFunc
                                etfuncid = geomloads.TempVsTime
                                absorid = geomloads.AbsorptivityVsTemp
                                Vfactid = geomloads.ViewFactorVsTime


                            Loop

                            w.WriteLine("*")

                            'must write time funtion here
                            If (emissid <> Nothing) Then
                                Loads.one_d_function(emissid, w)
                                fxnsid.Add(emissid)
                            End If

                            If (absorid <> Nothing) Then
                                main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Temperature dependency of the absorptivity is not supported in load definition '" _
                                        & CStr(loaddef.ID) & ".." & loaddef.title & "'")
                            End If

                            If (etfuncid <> Nothing And etfuncid <> emissid) Then
                                Loads.one_d_function(etfuncid, w)
                                fxnsid.Add(etfuncid)
                            End If

                            If (Vfactid <> Nothing) Then
                                main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Time dependency of the view factor is not supported in load definition '" _
                                        & CStr(loaddef.ID) & ".." & loaddef.title & "'")
                            End If


                            w.WriteLine("BOUNDARY-CONDITION RADIATION NAME=" + CStr(loaddef.ID) + " GTYPE=ELEDGESET VF=" + CStr(Vfact) + ",")
                            w.WriteLine("                   SIGMA=" + CStr(loadset.StefanBoltzmann) + " C2=" + CStr(loadset.TempOffset) + " E=" + CStr(emiss) + " E-FUNCTION=" + CStr(emissid) + ",")
                            w.WriteLine("                   ET=" + CStr(absor) + " ET-FUNCTION=" + CStr(etfuncid))
                            w.WriteLine(lid & " 0 0")


                            w.WriteLine("*")

                            ' lid advances once per curve radiation definition.
                            lid = lid + 1

                        Case 143

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Heat generation on elements is not supported in Load Set " & loadset.ID & _
                                ", please define it on nodes")

                        Case 144 To 153

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Fluid loads are not supported in Load Set " & loadset.ID & ".")

                            '=========================
                            ' Surface Loads
                            '=========================

                        Case 173

                            w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")

                            Do While loaddef.NextLoad(geomloads)
                                ' surface_nodeset adds the surface's nodes to the open node set.
                                Loads.surface_nodeset(geomloads, nodeset, w)
                                load = geomloads.temp
                                loadid = geomloads.TempVsTime

                            Loop

                            w.WriteLine("*")

                            w.WriteLine("LOAD TEMPERATURE NAME=" _
                                    + CStr(loaddef.ID) + "  MAGNITUDE=" _
                                    + CStr(load))
                            w.WriteLine("*")

                            meqs.Add(loaddef.ID)
                            sets.Add(nodeset)
                            emeqs.Add(loadid + 1)
                            ftarray.Add(loadid)
                            nodeset = nodeset + 1

                        ' These codes are accepted with no output and no message.
                        Case 174, 175, 176


                        Case 177

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Heat generation on surfaces is not supported in Load Set " & loadset.ID & ".")

                        Case 179

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Temperature on elements is not supported in Load Set " & loadset.ID & _
                                ", please define it on nodes")

                        Case 180

                            ' Surface heat flux always uses a face set named by fid.
                            w.WriteLine("ELFACESET NAME=" + CStr(fid) + " OPTION=ELFACE")

                            ' Surface loads go on element faces whatever cflag is.
                            Do While loaddef.NextLoad(geomloads)
                                Loads.surface_faceset(geomloads, fid, arrayPropInfo, ArrayFEprops, w)
                                load = geomloads.HeatFlux
                                loadid = geomloads.LoadFunction
                            Loop

                            w.WriteLine("*")

                            w.WriteLine("LOAD HEATFLUX NAME=" _
                                    + CStr(loaddef.ID) + " MAGNITUD=" _
                                    + CStr(load))
                            w.WriteLine("*")

                            qmeqs.Add(loaddef.ID)
                            ' Recorded as a face set for the HEATFLUX row of APPLY-LOAD.
                            qmshsets.Add("ELEMENT-FACE " & fid)
                            qmeshqs.Add(loadid + 1)
                            ftarray.Add(loadid)
                            fid = fid + 1

                        Case 181

                            w.WriteLine("ELFACESET NAME=" + CStr(fid) + " OPTION=ELFACE")

                            Do While loaddef.NextLoad(geomloads)
                                Loads.surface_faceset(geomloads, fid, arrayPropInfo, ArrayFEprops, w)
                                convc = geomloads.ConvectionCoeff
                                convt = geomloads.temp
                                convcid = geomloads.LoadFunction
                                convtid = geomloads.TempVsTime
                            Loop

                            w.WriteLine("*")

                            'must write time funtion here
                            If (convcid <> Nothing) Then
                                Loads.one_d_function(convcid, w)
                                fxnsid.Add(convcid)
                            End If

                            If (convtid <> Nothing And convtid <> convcid) Then
                                Loads.one_d_function(convtid, w)
                                fxnsid.Add(convtid)
                            End If

                            w.WriteLine("BOUNDARY-CONDITION CONVECTION NAME=" + CStr(loaddef.ID) + " GTYPE=ELFACESET,")
                            w.WriteLine("                   H=" + CStr(convc) + " H-FUNCTION=" + CStr(convcid) + " ET=" + CStr(convt) + " ET-FUNCTION=" + CStr(convtid))
                            w.WriteLine(fid & " 0 0")

                            w.WriteLine("*")

                            fid = fid + 1

                        Case 182

                            w.WriteLine("ELFACESET NAME=" + CStr(fid) + " OPTION=ELFACE")

                            Do While loaddef.NextLoad(geomloads)
                                Loads.surface_faceset(geomloads, fid, arrayPropInfo, ArrayFEprops, w)
                                emiss = geomloads.Emissivity
                                absor = geomloads.temp
                                Vfact = geomloads.ViewFactor
                                emissid = geomloads.EmissivityFunc
                                etfuncid = geomloads.TempVsTime
                                absorid = geomloads.AbsorptivityVsTemp
                                Vfactid = geomloads.ViewFactorVsTime
                            Loop

                            w.WriteLine("*")

                            'must write time funtion here
                            If (emissid <> Nothing) Then
                                Loads.one_d_function(emissid, w)
                                fxnsid.Add(emissid)
                            End If

                            If (absorid <> Nothing) Then
                                main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Temperature dependency of the absorptivity is not supported in load definition '" _
                                        & CStr(loaddef.ID) & ".." & loaddef.title & "'")
                            End If

                            If (etfuncid <> Nothing And etfuncid <> emissid) Then
                                Loads.one_d_function(etfuncid, w)
                                fxnsid.Add(etfuncid)
                            End If

                            If (Vfactid <> Nothing) Then
                                main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                    "Time dependency of the view factor is not supported in load definition '" _
                                        & CStr(loaddef.ID) & ".." & loaddef.title & "'")
                            End If

                            w.WriteLine("BOUNDARY-CONDITION RADIATION NAME=" + CStr(loaddef.ID) + " GTYPE=ELFACESET VF=" + CStr(Vfact) + ",")
                            w.WriteLine("                   SIGMA=" + CStr(loadset.StefanBoltzmann) + " C2=" + CStr(loadset.TempOffset) + " E=" + CStr(emiss) + " E-FUNCTION=" + CStr(emissid) + ",")
                            w.WriteLine("                   ET=" + CStr(absor) + " ET-FUNCTION=" + CStr(etfuncid))
                            w.WriteLine(fid & " 0 0")


                            w.WriteLine("*")

                            fid = fid + 1

                        Case 183

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Heat generation on elements is not supported in Load Set " & loadset.ID & ".")

                        Case 184 To 193

                            main.App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                                "Fluid loads are not supported in Load Set " & loadset.ID & ".")

                    End Select

                Loop


                '****************************only For BODY*************************************************
                '******************************************************************************************


                If loadset.BodyDefTempOn Then

                    ' Written when the load set's default temperature is switched on.
                    w.WriteLine("TEMPERATURE-REFERENCE TINIT=" + CStr(loadset.BodyDefTemp))
                    ' Closes the TEMPERATURE-REFERENCE command.
                    w.WriteLine("*")

                End If

                ' meqs, sets and emeqs are filled together, one entry per definition, and so are
                ' qdmeqs, qdsets and qdmeshqs, so index i in each triple describes one row.
                If meqs.Count <> 0 Or emqs.Count <> 0 Or qdmeqs.Count <> 0 Or qmeqs.Count <> 0 Then

                    ' BODY=0 heads one row per collected load, numbered by napply counting up from
                    ' 1.
                    w.WriteLine("APPLY-LOAD BODY=0")

                    'For the body TEMPERATURE


                    For i = 0 To meqs.Count - 1

                        ' With load definition 7 on node set 2 and FEMAP function 4, this row
                        ' reads "1 'TEMPERATURE' 7 'NODE' 2 0 5", since emeqs holds loadid + 1.
                        w.WriteLine(napply & " 'TEMPERATURE' " & meqs(i) & " 'NODE' " & sets(i) & " 0 " & emeqs(i))
                        napply = napply + 1

                    Next i

                    For i = 0 To qdmeqs.Count - 1

                        ' With napply 2, definition 9, node set 3 and shifted function 2, the row
                        ' reads "2 'NODAL-HEATFLOW' 9 'NODE' 3 0 2".
                        w.WriteLine(napply & " 'NODAL-HEATFLOW' " & qdmeqs(i) & " 'NODE' " & qdsets(i) & " 0 " & qdmeshqs(i))
                        napply = napply + 1

                    Next i


                    ' Heat-flux row i takes its set kind and name from qmshsets, filled with each
                    ' definition's face or edge set.
                    For i = 0 To qmeqs.Count - 1

                        ' With napply 3, definition 12, the entry ELEMENT-FACE 2 and shifted
                        ' function 6, the row reads "3 'HEATFLUX' 12 ELEMENT-FACE 2 0 6".
                        w.WriteLine(napply & " 'HEATFLUX' " & qmeqs(i) & " " & qmshsets(i) & " 0 " & qmeshqs(i))

                        napply = napply + 1

                    Next i

                    w.WriteLine("*")

                End If

                '****************************only For BODY*************************************************
                numr = loadset.Expand()

                ' A fresh LoadMesh object so Next walks the mesh loads from the start.
                meshloads = App.feLoadMesh
                ' Next returns nonzero while mesh loads remain.
                Do While meshloads.Next

                    ' Takes loads that are expanded or not tied to any load definition.
                    If (meshloads.expanded Or meshloads.LoadDefinitionID = 0) Then

                        ' 10 is the same code handled as nodal heat flow among the load
                        ' definitions above.
                        ltype = meshloads.type
                        Select Case ltype

                            Case 10

                                ' Node, flux and function are added at the same index of the three
                                ' lists.
                                qblist.Add(meshloads.meshID)
                                qvlist.Add(meshloads.HeatFlux)
                                ' The function is stored plus one to match the TIMEFUNCTION names,
                                ' while ftarray keeps the raw ID.
                                qnodeilist.Add(meshloads(0) + 1)

                                ftarray.Add(meshloads(0))

                        End Select
                    End If


                Loop

                ' Compress pairs with the Expand above; the expanded loads are read only between
                ' the two calls.
                loadset.Compress()

                ' The header appears only when at least one expanded heat flow was collected.
                If qvlist.Count <> 0 Then
                    w.WriteLine("APPLY CONCENTRATED-LOADS")
                    w.WriteLine("*")

                End If

                For i = 0 To qvlist.Count - 1
                    ' Each row is node, 5, value, and function plus one.
                    w.WriteLine(qblist(i) & " 5 " & qvlist(i) & " " & qnodeilist(i))

                Next

                ' Written even when no concentrated loads were found.
                w.WriteLine("*")

            End If

        End While

        '=========================
        ' End of Load Setting
        '=========================

        '=========================
        ' Boundary Conditions
        '=========================

        Call ZalmeriaBoundaryCondition.boundary_cell()

        ' The boundary routines receive the next free set names, napply and ftarray, so their
        ' output numbers on from the loads. The 3D variant takes fid and the 2D variant takes lid.
        Call ZalmeriaBoundaryCondition.slipping_boundary(arrayPropInfo, ArrayFEprops, lid, fid)
        ' Same two values as set cflag; any other value writes no dimension-specific boundary
        ' conditions.
        Select Case ZalmeriaAnalysisSettings.flow_dimension
            Case "General 3D"

                ' The 3D routine continues face-set numbering from fid, node sets from nodeset and
                ' APPLY-LOAD rows from napply. It receives ftarray before the unreferenced time
                ' functions are deleted.
                Call ZalmeriaBoundaryCondition.ZalmeriaBoundary3D(w, arrayPropInfo, ArrayFEprops, fid, nodeset, napply, ftarray)

            Case "2D in YZ"

                Call ZalmeriaBoundaryCondition.ZalmeriaBoundary2D(w, arrayPropInfo, ArrayFEprops, lid, nodeset, napply, ftarray)

        End Select

        ' Called after the dimension-specific boundary routine, with no arguments.
        Call ZalmeriaBoundaryCondition.leader_follower()

        '=========================
        ' End of Boun.Cur.
        '=========================


        '=========================
        ' Initial Condition
        '=========================
        Dim Type_name() As String = {"Dimensionless", "vs. Time", "vs. Temperature", "vs. Frequency", "vs. Stress", _
                             "Function vs. Temperature", "Structural Damping vs. Frequency", _
                             "Critical Damping vs. Frequency", "Q Damping vs. Frequency", "vs. Strain Rate", "Function vs. Strain Rate", _
                             "vs. Curve Length", "vs.Curve Parameter", "Stress vs. Strain", _
                             "Stress vs. Plastic Strain", "Function vs Value", "Function vs. Critical Damping"}

        ' Reset is needed because the time-function loop above ran this iterator to the end. Every
        ' time function was written there; the unused ones are removed here, so this has to follow
        ' every call that receives ftarray.
        ifunc.Reset()
        ' Walks every function again, this time deciding for each whether to delete it or report
        ' it.
        Do While ifunc.Next
            ' ftarray holds raw FEMAP IDs while the written names are ID + 1, hence the shift in
            ' the DELETE command.
            If Not (ftarray.Contains(ifunc.ID)) And ifunc.type = femap.zFunctionType.FTB_TIME Then
                ' For example, FEMAP function 3 never recorded in ftarray writes DELETE
                ' TIMEFUNCTION FIRST=4 LAST=4, removing the TIMEFUNCTION 4 written earlier.
                w.WriteLine("DELETE TIMEFUNCTION FIRST=" & CStr(ifunc.ID + 1) & " LAST=" & CStr(ifunc.ID + 1))
                w.WriteLine("*")
            ElseIf ftarray.Contains(ifunc.ID) And ifunc.type <> femap.zFunctionType.FTB_TIME Then
                ' Type_name has 17 entries, so this lookup needs a function type from 0 to 16.
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                            "Type of function " + CStr(ifunc.ID) + " is '" _
                           & Type_name(ifunc.type) & "' which is not supported in time function output.")

            End If
            ' One-dimensional functions keep their raw ID, unlike time functions. A referenced one
            ' that is not of time type is deleted again and reported.
            If (fxnsid.Contains(ifunc.ID) And ifunc.type <> femap.zFunctionType.FTB_TIME) Then
                ' Non-time functions written through one_d_function are deleted under their raw
                ' ID.
                w.WriteLine("DELETE ONE-D-FUNCTION FIRST=" & CStr(ifunc.ID) & " LAST=" & CStr(ifunc.ID))
                w.WriteLine("*")
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, _
                           "Type of function " + CStr(ifunc.ID) + " is '" _
                          & Type_name(ifunc.type) & "' which is not supported.")
            End If
        Loop


        ' Defines the Initial Conditions for Parameters
        Select Case ZalmeriaAnalysisSettings.flow_dimension

            ' The initial condition routines continue the node-set numbering from nodeset.
            Case "General 3D"
                ' The initial condition routines receive the formulation text and eflag, and write
                ' after the function deletions.
                Call ZalmeriaInitialCondition.ZalmeriaInitialCondition3D(w, arrayPropInfo, ArrayFEprops, ZalmeriaAnalysisSettings.element_formulaion, eflag, nodeset)

            Case "2D in YZ"
                Call ZalmeriaInitialCondition.ZalmeriaInitialCondition2D(w, arrayPropInfo, ArrayFEprops, ZalmeriaAnalysisSettings.element_formulaion, eflag, nodeset)

        End Select

        '=========================
        ' End of Ini.Cond.
        '=========================

        MelvarelInputRequests.zalmeria_input_req()

        ' The extra input file is read after everything else this Sub writes.
        If MelvarelInputRequests.input_file <> "" Then
            ' The file name goes between single quotes as given.
            w.WriteLine("READ FILE='" + MelvarelInputRequests.input_file + "'")
            w.WriteLine("*")
        End If

        ' In batch mode the plot commands are commented out and the run ends with MELVAREL-F and
        ' QUIT. In interactive mode the plots stay and QUIT is commented out.
        If interactive_mode = False Then

            w.WriteLine("****ADD:INTERACTIVE")
            w.WriteLine("*REBUILD-MODEL")
            w.WriteLine("*FRAME UPPER=HEADING")
            w.WriteLine("*BOUNDEPICTION BCODE=ALL")
            w.WriteLine("*MESHPLOT")
            w.WriteLine("*LOADPLOT")
            w.WriteLine("*CONTROL UNDO=5 AUTOMREBUILD=YES")
            w.WriteLine("****END:INTERACTIVE")

            w.WriteLine("****ADD:BATCH")
            ' The .dat file follows the same path rule as the log file.
            If path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments And model_name = "Untitled" Then
                w.WriteLine("MELVAREL-F FILE='" + path_name + "\" + model_name + ".dat' OVERWRITE=YES")
            Else
                w.WriteLine("MELVAREL-F FILE='" + model_name + ".dat' OVERWRITE=YES")
            End If

            ' QUIT IMMEDIATE=YES ends a batch run after the MELVAREL-F command.
            w.WriteLine("QUIT IMMEDIATE=YES")
            w.WriteLine("****END:BATCH")

        Else

            w.WriteLine("****ADD:INTERACTIVE")
            w.WriteLine("REBUILD-MODEL")
            w.WriteLine("FRAME UPPER=HEADING")
            w.WriteLine("BOUNDEPICTION BCODE=ALL")
            w.WriteLine("MESHPLOT")
            w.WriteLine("LOADPLOT")
            w.WriteLine("CONTROL UNDO=5 AUTOMREBUILD=YES")
            w.WriteLine("****END:INTERACTIVE")

            w.WriteLine("****ADD:BATCH")
            If path_name = My.Computer.FileSystem.SpecialDirectories.MyDocuments And model_name = "Untitled" Then
                w.WriteLine("MELVAREL-F FILE='" + path_name + "\" + model_name + ".dat' OVERWRITE=YES")
            Else
                w.WriteLine("MELVAREL-F FILE='" + model_name + ".dat' OVERWRITE=YES")
            End If

            ' In interactive mode the MELVAREL-F line stays active while QUIT is commented out.
            w.WriteLine("*QUIT IMMEDIATE=YES")
            w.WriteLine("****END:BATCH")

        End If

        w.WriteLine("*")
        ' The SUMMARY section holds only '*' comment lines.
        w.WriteLine("****ADD:SUMMARY")

        Dim FileName As String = ""
        Dim iModel As Long

        ' iModel receives the current model, whose name is written as the model file.
        App.feAppGetModel(iModel)
        App.feAppGetModelName(iModel, FileName)

        w.WriteLine("* FEMAP MODEL FILE: " + FileName)

        Dim notes As String = ""
        Dim NoteArr() As String
        ' Notes block 1 of the model is read into notes.
        numr = App.feNotesGet(1, notes)
        ' Notes are written only when the call returns FE_OK. Each line becomes a '*' line, and
        ' splitting on line feed leaves any carriage return at the end of a line.
        If (numr = femap.zReturnCode.FE_OK) Then
            ' A note of "a", line feed, "b" gives two lines, "* a" and "* b".
            NoteArr = Split(notes, vbLf)
            w.WriteLine("* FEMAP MODEL NOTES: ")
            ' UBound gives the last index, so every piece of the split is written, including an
            ' empty one after a trailing line feed.
            For i = 0 To UBound(NoteArr)
                w.WriteLine("* " + NoteArr(i))
            Next
        End If

        w.WriteLine("****END:SUMMARY")

        ' Close writes out the remaining buffer and releases the file before the application is
        ' unlocked.
        w.Close()
        ' Reported only after Close, once all output has been written to the file.
        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, _
                            "MELVAREL CFD-IN file is successfully completed.")


        App.feAppUnlock()

        Finally : w.Close() : End Try

    End Sub


End Module
