''' <summary>
''' Holds the thermal (TMC) solution settings with their defaults. These cover the analysis type, a
''' step schedule as two parallel arrays, solver options and tolerances, the integration method,
''' time-step subdivision, cutoff and relaxation factors. melvarel_tmc_settings reads them
''' positionally from the "tmc_set" user-data block of the running FEMAP model. Unlike the other
''' setting readers, it returns before any read when GetTitle does not return FE_OK. In that case
''' every field keeps its current value.
''' </summary>
Module MelvarelTMCSolutionSettings

    ''' <summary>
    ''' This field has no initializer, so it is 0 until read. It sets the length of both step
    ''' arrays.
    ''' </summary>
    Public tmc_step_number_count As Integer
    Public tmc_model As String = "NO"
    Public tmc_analysis As String = "STEADY-STATE"
    Public tmc_start_time As String = "DEFAULT"
    Public tmc_time_step As String = "CURRENT"
    ''' <summary>
    ''' tmc_step_number and tmc_step_magnitude have no As clause and start as Nothing. They are
    ''' filled together, with the same count.
    ''' </summary>
    Public tmc_step_number = Nothing
    Public tmc_step_magnitude = Nothing
    Public tmc_solver As String = "SPARSE"
    Public tmc_solver_ite As Integer = 1000
    Public tmc_solver_epsia As Double = 0.000001
    Public tmc_solver_epsib As Double = 0.0001
    Public tmc_solver_epsii As Double = 0.00000001
    Public tmc_solver_shift As Double = 1.0
    Public tmc_ite_method As String = "FULL-NEWTON"
    Public tmc_line_search As String = "NO"
    Public tmc_max_ite As Integer = 15
    Public tmc_step_reform As Integer = 1
    Public tmc_step_equil As Integer = 1
    Public tmc_rtol As Double = 0.001
    Public tmc_tol As Double = 0.0
    Public tmc_method As String = "BACKWARD-EULER"
    Public tmc_heat_matrix As String = "CONSISTENT"
    Public tmc_alpha As Double = 1.0
    Public tmc_gamma As Double = 0.5
    Public tmc_ats As String = "OFF"
    Public tmc_max_sub As Integer = 10
    Public tmc_temp_interpolation As String = "NO"
    Public tmc_rigidlink As String = "NO"
    Public tmc_temp_cutoff As String = "NO"
    Public tmc_cutoff As Double = 1.0E+30
    Public tmc_temp_relax As Double = 1.0
    Public tmc_heat_relax As Double = 1.0

    Public Sub melvarel_tmc_settings()

        Dim myModel As femap.model
        myModel = GetObject(, "femap.model")

        Dim ud_tmc_set As femap.UserData
        Dim title As Integer

        ud_tmc_set = myModel.feUserData
        title = ud_tmc_set.GetTitle("tmc_set")
        ' The early exit leaves every TMC field untouched, so the defaults above remain in effect
        ' when the block is absent.
        If title <> femap.zReturnCode.FE_OK Then Exit Sub

        ud_tmc_set.ReadString(tmc_model)
        ud_tmc_set.ReadString(tmc_analysis)
        ud_tmc_set.ReadString(tmc_start_time)
        ud_tmc_set.ReadString(tmc_time_step)
        ' The count is read before the two arrays that use it as their length.
        ud_tmc_set.ReadLong(tmc_step_number_count)
        ' These array reads assign no fallback value, and their return codes are not checked.
        ud_tmc_set.ReadLongArray(tmc_step_number_count, tmc_step_number)
        ud_tmc_set.ReadDoubleArray(tmc_step_number_count, tmc_step_magnitude)
        ud_tmc_set.ReadString(tmc_solver)
        ud_tmc_set.ReadLong(tmc_solver_ite)
        ud_tmc_set.ReadDouble(tmc_solver_epsia)
        ud_tmc_set.ReadDouble(tmc_solver_epsib)
        ud_tmc_set.ReadDouble(tmc_solver_epsii)
        ud_tmc_set.ReadDouble(tmc_solver_shift)
        ud_tmc_set.ReadString(tmc_ite_method)
        ud_tmc_set.ReadString(tmc_line_search)
        ud_tmc_set.ReadLong(tmc_max_ite)
        ud_tmc_set.ReadLong(tmc_step_reform)
        ud_tmc_set.ReadLong(tmc_step_equil)
        ud_tmc_set.ReadDouble(tmc_rtol)
        ud_tmc_set.ReadDouble(tmc_tol)
        ud_tmc_set.ReadString(tmc_method)
        ud_tmc_set.ReadString(tmc_heat_matrix)
        ' tmc_alpha and tmc_gamma are separate from the implicit-dynamics alpha and gamma in the
        ' analysis settings module.
        ud_tmc_set.ReadDouble(tmc_alpha)
        ud_tmc_set.ReadDouble(tmc_gamma)
        ud_tmc_set.ReadString(tmc_ats)
        ud_tmc_set.ReadLong(tmc_max_sub)
        ud_tmc_set.ReadString(tmc_temp_interpolation)
        ud_tmc_set.ReadString(tmc_rigidlink)
        ud_tmc_set.ReadString(tmc_temp_cutoff)
        ud_tmc_set.ReadDouble(tmc_cutoff)
        ud_tmc_set.ReadDouble(tmc_temp_relax)
        ud_tmc_set.ReadDouble(tmc_heat_relax)

    End Sub
End Module
