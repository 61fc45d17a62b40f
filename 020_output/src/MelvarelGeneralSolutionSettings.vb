''' <summary>
''' Reads the general solution settings from the "general_set" user-data block of the running FEMAP
''' model into public fields. The fields are the start time, solver choice and tolerances, execution
''' and restart options, a time-step schedule and diagnostics levels. The schedule is three parallel
''' arrays whose shared length, time_step_count, is read first. Each array read is checked, and a
''' one-entry default is substituted when it does not return FE_OK.
''' </summary>
Module MelvarelGeneralSolutionSettings

    Public start_time As Double = 0.0
    Public iposit As String = "STOP"
    Public solver As String = "SPARSE"
    Public solver_ite As Integer = 200
    Public solver_epsia As Double = 0.000001
    Public solver_epsib As Double = 0.0001
    Public solver_epsii As Double = 0.00000001
    Public solver_shift As Double = 1.0
    Public execution_mode As String = "EXECUTE"
    Public restart_irsteps As Integer = 1
    Public restart_freq As Integer = 0
    Public restart_from_file As Boolean = False
    Public restart_file As String = ""
    Public time_step_count As Integer = 1
    ''' <summary>
    ''' These three fields have no As clause and start as Nothing. After melvarel_general_settings
    ''' runs, each holds either the stored array or its single-entry fallback.
    ''' </summary>
    Public time_step = Nothing
    Public time_increment = Nothing
    Public output_interval = Nothing
    Public diagnostics_solution As String = "NONE"
    Public diagnostics_contact As String = "NONE"


    Public Sub melvarel_general_settings()

        Dim myModel As femap.model
        myModel = GetObject(, "femap.model")

        Dim rc As Integer

        'USERDATA READING
        'DECLARATION OF USERDATA VARIABLES------------------------------------
        Dim ud_gen_sol_set As femap.UserData
        'UserData read here
        ud_gen_sol_set = myModel.feUserData
        ' The GetTitle result is stored in rc but not tested. rc is reused below for the array
        ' reads.
        rc = ud_gen_sol_set.GetTitle("general_set")
        ud_gen_sol_set.ReadDouble(start_time)
        ud_gen_sol_set.ReadString(iposit)
        ud_gen_sol_set.ReadString(solver)
        ud_gen_sol_set.ReadLong(solver_ite)
        ud_gen_sol_set.ReadDouble(solver_epsia)
        ud_gen_sol_set.ReadDouble(solver_epsib)
        ud_gen_sol_set.ReadDouble(solver_epsii)
        ud_gen_sol_set.ReadDouble(solver_shift)
        ud_gen_sol_set.ReadString(execution_mode)
        ud_gen_sol_set.ReadLong(restart_irsteps)
        ud_gen_sol_set.ReadLong(restart_freq)
        ud_gen_sol_set.ReadBool(restart_from_file)
        ud_gen_sol_set.ReadString(restart_file)
        ' The count must be read before the three arrays, because it is passed to each array read
        ' as its length.
        ud_gen_sol_set.ReadLong(time_step_count)
        rc = ud_gen_sol_set.ReadLongArray(time_step_count, time_step)
        ' The fallback is a single step number of 1. Each of the three arrays falls back
        ' independently of the others.
        If rc <> femap.zReturnCode.FE_OK Then
            time_step = {1}
        End If
        rc = ud_gen_sol_set.ReadDoubleArray(time_step_count, time_increment)
        If rc <> femap.zReturnCode.FE_OK Then
            time_increment = {1.0}
        End If
        rc = ud_gen_sol_set.ReadLongArray(time_step_count, output_interval)
        If rc <> femap.zReturnCode.FE_OK Then
            output_interval = {1}
        End If
        ' The diagnostics strings come after the three arrays in the stored sequence.
        ud_gen_sol_set.ReadString(diagnostics_solution)
        ud_gen_sol_set.ReadString(diagnostics_contact)

    End Sub

End Module
