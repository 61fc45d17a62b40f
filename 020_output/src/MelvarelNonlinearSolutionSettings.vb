''' <summary>
''' Holds the nonlinear iteration settings as public fields with defaults: iteration scheme and
''' limit, line search bounds, plasticity algorithm, printout level and the convergence criterion
''' with its tolerances. melvarel_nonlinear_solution_settings attaches to the running FEMAP model,
''' selects the "nonlinear_set" user-data block and reads twenty values positionally, in declaration
''' order. The GetTitle result is not tested before the reads.
''' </summary>
Module MelvarelNonlinearSolutionSettings

    Public iteration_scheme As String = "FULL-NEWTON"
    Public max_iteration As Integer = 15
    Public line_search As String = "NO"
    Public line_search_convergence_tolerance As Double = 0.5
    Public line_search_energy_threshold As Double = 0.0
    Public line_search_lower_bound As Double = 0.001
    Public line_search_upper_bound As Double = 0.0
    ''' <summary>
    ''' plastic_algorithm is a String holding a digit, not an Integer, so it is read with
    ''' ReadString.
    ''' </summary>
    Public plastic_algorithm As String = "1"
    Public max_disp As Double = 0.0
    Public printout As String = "ALL"
    ''' <summary>
    ''' The tolerance fields below are read in pairs and triples (etol; rctol, rconsm; dtol, dnorm,
    ''' dmnorm; rtol, rnorm, rmnorm). Reordering any of them changes which stored value each field
    ''' takes.
    ''' </summary>
    Public convergence_criterion As String = "ENERGY"
    Public etol As Double = 0.001
    Public rctol As Double = 0.05
    Public rconsm As Double = 0.01
    Public dtol As Double = 0.01
    Public dnorm As Double = 0.0
    Public dmnorm As Double = 0.0
    Public rtol As Double = 0.01
    Public rnorm As Double = 0.0
    Public rmnorm As Double = 0.0

    Public Sub melvarel_nonlinear_solution_settings()

        Dim myModel As femap.model
        myModel = GetObject(, "femap.model")

        Dim title As Integer

        'DECLARATION OF USERDATA VARIABLES------------------------------------
        Dim ud_nonlinear_sol_set As femap.UserData

        ' A fresh user-data object is taken and positioned on "nonlinear_set" before any Read
        ' call.
        ud_nonlinear_sol_set = myModel.feUserData
        title = ud_nonlinear_sol_set.GetTitle("nonlinear_set")

        '-----------------------------------------------------------------------
        ud_nonlinear_sol_set.ReadString(iteration_scheme)
        ' max_iteration is the only Long in the block. Every other value is a String or a Double.
        ud_nonlinear_sol_set.ReadLong(max_iteration)
        ud_nonlinear_sol_set.ReadString(line_search)
        ud_nonlinear_sol_set.ReadDouble(line_search_convergence_tolerance)
        ud_nonlinear_sol_set.ReadDouble(line_search_energy_threshold)
        ud_nonlinear_sol_set.ReadDouble(line_search_lower_bound)
        ud_nonlinear_sol_set.ReadDouble(line_search_upper_bound)
        ud_nonlinear_sol_set.ReadString(plastic_algorithm)
        ud_nonlinear_sol_set.ReadDouble(max_disp)
        ud_nonlinear_sol_set.ReadString(printout)
        ud_nonlinear_sol_set.ReadString(convergence_criterion)
        ud_nonlinear_sol_set.ReadDouble(etol)
        ud_nonlinear_sol_set.ReadDouble(rctol)
        ud_nonlinear_sol_set.ReadDouble(rconsm)
        ud_nonlinear_sol_set.ReadDouble(dtol)
        ud_nonlinear_sol_set.ReadDouble(dnorm)
        ud_nonlinear_sol_set.ReadDouble(dmnorm)
        ud_nonlinear_sol_set.ReadDouble(rtol)
        ud_nonlinear_sol_set.ReadDouble(rnorm)
        ud_nonlinear_sol_set.ReadDouble(rmnorm)

    End Sub
End Module
