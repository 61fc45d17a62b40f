' Loads the Zalmeria analysis, flow, FSI, solver, segregated-solver, outer-iteration and
' miscellaneous settings from FEMAP user data blocks into public module fields.
' Zalmeria_Analysis_Settings opens each block by title and reads its values one after another, so
' each run of Read calls must follow the order in which that block was stored. The field
' initializers are the values in effect until the sub has run.
Imports femap
Module ZalmeriaAnalysisSettings

    ''' <summary>
    ''' Bound once, when the module is initialized, to the FEMAP instance that is already running;
    ''' GetObject with an empty path does not start one, so FEMAP must be open before any member of
    ''' this module is first used.
    ''' </summary>
    Dim App As femap.model = GetObject(, "femap.model")

    'Analysis settings
    Public idof = Nothing

    ''' <summary>
    ''' Defaults that hold until Zalmeria_Analysis_Settings runs; each Read call below writes
    ''' straight into one of these fields.
    ''' </summary>
    Public analysis_type As String = "STEADY-STATE", transient_method As String = "EULER", transient_alpha As Double = 1.0, automatic As String = "NO", courant As Double = 1e+20
    Public flow_dimension As String = "General 3D", compressible As String = "NO", turbulent As String = "NO", temperature_equation As String = "HEAT-TRANSFER", mass_transfer As String = "NO"
    Public mass_equation As String = "NO", mass_species As Integer = 0, joule_heat As String = "NO"
    Public fsi_interaction As String = "NO", fsi_coupling As String = "ITERATIVE", fsi_convergence As String = "FD", fsi_itlim As Integer = 15, fsi_structure_check As String = "YES"
    Public fsi_porous_coupling As String = "NO", fsi_thermal As String = "NO", fsi_force_tolerance As Double = 1.0e-2, fsi_displacement_tolerance As Double = 1.0e-2
    Public fsi_force_relaxation As Double = 1.0, fsi_displacement_relaxation As Double = 1.0
    Public element_formulaion As String = "YES", solver As String = "SPARSE", max_iteration As Integer = 15, iteration_scheme As String = "NEWTON"
    Public tolerance_DOF As Double = 1.0e-3, tolerance_line_search As Double = 0.5, tolerance_steady_state As Double = 0.0, tolerance_lower As Double = 1.0e-3, tolerance_upper As Double = 1.0e+20
    ''' <summary>
    ''' Declared (10, 8), which in Visual Basic gives 11 by 9 elements with indices 0 to 10 and 0 to
    ''' 8, matching the 99 values read below; inner_iteration_parameters(3, 8) is likewise 4 by 9,
    ''' matching the 36 values.
    ''' </summary>
    Public outer_max_iteration As Integer = 999, outer_iteration_parameters(10, 8) As Double
    Public inner_iteration_print As Integer = 1, inner_iteration_parameters(3, 8) As Double
    Public active_velocity As String = "YES", active_pressure As String = "YES", active_temperature As String = "YES"
    Public active_TK As String = "YES", active_TE As String = "YES", active_displacement As String = "YES"
    Public active_mass As String = "YES", active_VOF As String = "YES", active_Joule As String = "YES"
    Public cpu_limit As Double = 1.0e+8, min_TK As Double = 1.0e-14, min_TE As Double = 1.0e-8, limit_TV As Double = 1.0e+5
    Public equation_residual_type As String = "MASS", equation_residual_tolerance As Double = 1.0e-4, variable_residual_type As String = "ALL", variable_residual_tolerance As Double = 1.0e-3
    Public interpolation_pressure As String = "SS", interpolation_nodal_variables As String = "2", false_time_step_type As String = "NO", FTS As Double = 1.0e+21, pressure_velocity_coupling_method As String = "SIMPLE", space_discretization_accuracy_order As String = "FIRST", moving_mesh_solver As String = "DEFAULT"
    Public max_iteration_VPT As Integer = 1, max_iteration_VP_VPT As Integer = 1, max_iteration_turbulence As Integer = 1, max_iteration_fluid_variable As Integer = 1, max_iteration_displacement As Integer = 1
    Public ITSMAX As Integer = 1, minimum_number_outer_iterations As Integer = 5, number_initial_iterations As Integer = 5, skewness_correction As String = "NO", PISO As String = "NO"
    Public VOF As String = "NO", NVOF As Integer = 1, VOF_max_ite As Integer = 15, VOF_tolerance As Double = 1.0e-6, meshupdate As String = "ORIGINAL"
    Public datum_type As String = "NODE", datum_multipier As Double = 0.0, datum_function As Integer = 0, datum_node As Integer = 0, hydrostatic_pressure As String = "YES"

    Public Sub Zalmeria_Analysis_Settings()
        Dim usr As femap.UserData
        ' A fresh UserData object is taken for each block, so each GetTitle starts reading from a
        ' new object.
        usr = App.feUserData
        Dim rc As Integer
        rc = usr.GetTitle("zalmeria_idof")
        usr.ReadLongArray(5, idof)
        ' rc holds the result of GetTitle, so idof falls back to five zeros when the zalmeria_idof
        ' block is not found, whatever ReadLongArray returned.
        If rc <> zReturnCode.FE_OK Then idof = {0, 0, 0, 0, 0}

        usr = App.feUserData
        rc = usr.GetTitle("zalmeria_analysis_type")
        ' These five reads follow the stored order of zalmeria_analysis_type: type, transient
        ' method, alpha, automatic flag and Courant number.
        usr.ReadString(analysis_type)
        usr.ReadString(transient_method)
        usr.ReadDouble(transient_alpha)
        usr.ReadString(automatic)
        usr.ReadDouble(courant)

        'Flow assumption
        usr = App.feUserData
        rc = usr.GetTitle("zalmeria_flow_assumption")
        usr.ReadString(flow_dimension)
        usr.ReadString(compressible)
        usr.ReadString(turbulent)
        usr.ReadString(temperature_equation)
        usr.ReadString(mass_transfer)
        usr.ReadString(mass_equation)
        usr.ReadLong(mass_species)
        usr.ReadString(joule_heat)

        'FSI control
        usr = App.feUserData
        rc = usr.GetTitle("zalmeria_fsi")
        usr.ReadString(fsi_interaction)
        usr.ReadString(fsi_coupling)
        usr.ReadString(fsi_convergence)
        usr.ReadLong(fsi_itlim)
        usr.ReadString(fsi_structure_check)
        usr.ReadString(fsi_porous_coupling)
        usr.ReadString(fsi_thermal)
        usr.ReadDouble(fsi_force_tolerance)
        usr.ReadDouble(fsi_displacement_tolerance)
        usr.ReadDouble(fsi_force_relaxation)
        usr.ReadDouble(fsi_displacement_relaxation)

        'Solver Options
        usr = App.feUserData
        rc = usr.GetTitle("zalmeria_solver")
        usr.ReadString(element_formulaion)
        usr.ReadString(solver)
        usr.ReadLong(max_iteration)
        usr.ReadString(iteration_scheme)
        usr.ReadDouble(tolerance_DOF)
        usr.ReadDouble(tolerance_line_search)
        usr.ReadDouble(tolerance_steady_state)
        usr.ReadDouble(tolerance_lower)
        usr.ReadDouble(tolerance_upper)

        'Segregated solver options
        Dim ii As Integer, jj As Integer
        usr = App.feUserData
        rc = usr.GetTitle("zalmeria_segregated_solver")
        Dim td_array As Double() = Nothing
        usr.ReadLong(outer_max_iteration)
        ' rc now holds the array read's result, so the copy runs only when that read returns
        ' FE_OK; otherwise outer_iteration_parameters keeps its earlier contents, which are zeros
        ' on the first call.
        rc = usr.ReadDoubleArray(99, td_array)
        If rc = zReturnCode.FE_OK Then
            For ii = 0 To 10
                For jj = 0 To 8
                    ' The stored array is column-major with ii varying fastest, so element (ii,
                    ' jj) sits at jj * 11 + ii; for example, (2, 3) comes from index 35, and (10,
                    ' 8) comes from index 98, the last of the 99 values.
                    outer_iteration_parameters(ii, jj) = td_array(jj * 11 + ii)
                Next jj
            Next ii
        End If

        ' The rest of zalmeria_segregated_solver continues from the same buffer, in the order it was
        ' stored.
        usr.ReadLong(inner_iteration_print)
        ' Cleared so the 99-element array from the outer read is not passed into the second read.
        td_array = Nothing
        rc = usr.ReadDoubleArray(36, td_array)
        If rc = zReturnCode.FE_OK Then
            For ii = 0 To 3
                For jj = 0 To 8
                    ' This uses the same column-major layout with 4 rows, so (ii, jj) sits at jj *
                    ' 4 + ii; for example, (1, 2) comes from index 9, and (3, 8) comes from index
                    ' 35, the last of the 36 values.
                    inner_iteration_parameters(ii, jj) = td_array(jj * 4 + ii)
                Next jj
            Next ii
        End If

        ' The activity flags, CPU limit and turbulence minimums still belong to the
        ' zalmeria_segregated_solver block and come after the inner array.
        usr.ReadString(active_velocity)
        usr.ReadString(active_pressure)
        usr.ReadString(active_temperature)
        usr.ReadString(active_TK)
        usr.ReadString(active_TE)
        usr.ReadString(active_displacement)
        usr.ReadString(active_mass)
        usr.ReadString(active_VOF)
        usr.ReadString(active_Joule)
        usr.ReadDouble(cpu_limit)
        usr.ReadDouble(min_TK)
        usr.ReadDouble(min_TE)
        usr.ReadDouble(limit_TV)

        'Outer Iteration advanced settings
        usr = App.feUserData
        ' This title is matched exactly as written, without the zalmeria_ prefix that the other
        ' blocks use, so the block has to be stored under this exact name.
        rc = usr.GetTitle("outer_iteration_advanced_setings")
        usr.ReadString(equation_residual_type)
        usr.ReadDouble(equation_residual_tolerance)
        usr.ReadString(variable_residual_type)
        usr.ReadDouble(variable_residual_tolerance)
        usr.ReadString(interpolation_pressure)
        usr.ReadString(interpolation_nodal_variables)
        usr.ReadString(false_time_step_type)
        usr.ReadDouble(FTS)
        usr.ReadString(pressure_velocity_coupling_method)
        usr.ReadString(space_discretization_accuracy_order)
        usr.ReadString(moving_mesh_solver)
        usr.ReadLong(max_iteration_VPT)
        usr.ReadLong(max_iteration_VP_VPT)
        usr.ReadLong(max_iteration_turbulence)
        usr.ReadLong(max_iteration_fluid_variable)
        usr.ReadLong(max_iteration_displacement)
        usr.ReadLong(ITSMAX)
        usr.ReadLong(minimum_number_outer_iterations)
        usr.ReadLong(number_initial_iterations)
        usr.ReadString(skewness_correction)
        usr.ReadString(PISO)

        'Miscellaneous
        usr = App.feUserData
        ' The last block holds the VOF settings, the mesh update mode and the hydrostatic pressure
        ' datum, again read in stored order.
        rc = usr.GetTitle("zalmeria_miscellaneous")
        usr.ReadString(VOF)
        usr.ReadLong(NVOF)
        usr.ReadLong(VOF_max_ite)
        usr.ReadDouble(VOF_tolerance)
        usr.ReadString(meshupdate)
        usr.ReadString(datum_type)
        usr.ReadDouble(datum_multipier)
        usr.ReadLong(datum_function)
        usr.ReadLong(datum_node)
        usr.ReadString(hydrostatic_pressure)

    End Sub

End Module
