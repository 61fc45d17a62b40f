''' <summary>
''' Holds the solver settings for each analysis kind (analysis selection, statics, implicit,
''' explicit, frequency, mode superposition and large displacement collapse) as public module fields
''' whose initial values act as defaults. melvarel_analysis_settings attaches to the running FEMAP
''' model and overwrites these fields from six user-data blocks, each found by its title. The Read
''' calls name no key, so each block is read in its stored order. Each field's declaration order
''' within a group matches its read order. Until the sub runs, every field keeps its initializer, or
''' zero where none is given.
''' </summary>
Module MelvarelAnalysisSettings

    'USERDATA VARIABLES
    Public feprogram As String = "MELVAREL"
    Public analysis As Integer = 0
    '   STATICS:
    Public automatic_statics As String = "OFF"
    Public max_subdivision_statics As Integer = 10
    Public dtmax_statics As Double = 3.0
    Public divfac_statics As Double = 2.0
    Public restore_statics As String = "AUTOMATIC"
    Public nsteps As Integer = 50
    Public maxite As Integer = 30
    Public maxdispf As Double = 0.05
    Public stabf As Double = 0.0000000001
    Public lsdampf As Double = 0.0001
    Public lsmassf As Double = 1.0
    Public ctdampf As Double = 0.001
    Public resps As String = "NO"
    Public resfac1 As Double = 0.0001
    Public resfac2 As Double = 1.0
    Public stabilize_statics As String = "NO"
    Public stabfactor_statics As Double = 0.0000000001
    Public damping_stabilization_statics As String = "NO"
    Public normal_damping_statics As Double = 0.0
    Public tangential_damping_statics As Double = 0.0
    '    IMPLICIT:
    Public automatic_implicit As String = "OFF"
    Public max_subdivision_implicit As Integer = 10
    Public dtmax_implicit As Double = 3.0
    Public divfac_implicit As Double = 2.0
    Public restore_implicit As String = "AUTOMATIC"
    ''' <summary>
    ''' method, delta, alpha and gamma carry no suffix; as public module members, an unqualified use
    ''' of these names elsewhere in the project reaches these implicit values unless a local name
    ''' shadows them.
    ''' </summary>
    Public method As String = "NEWMARK"
    Public delta As Double = 0.5
    Public alpha As Double = 0.25
    Public gamma As Double = 0.5
    Public stabilize_implicit As String = "NO"
    Public stabfactor_implicit As Double = 0.0000000001
    Public damping_stabilization_implicit As String = "NO"
    Public normal_damping_implicit As Double = 0.0
    Public tangential_damping_implicit As Double = 0.0
    '   EXPLICIT:
    Public timestep_explicit As String = "TOTALTIME"
    Public ncrstep As Integer = 1
    Public crstep As Double = 0.0
    Public mass_scale As Double = 1.0
    Public dtmin1 As Double = 0.0
    Public dtmin2 As Double = 0.0
    '   FREQUENCY:
    Public neigen_freq As Integer = 1
    Public nmode_freq As Integer = 0
    Public rigid_body_freq As String = "NO"
    Public rshift_freq As Double = 0.0
    Public cutoff_freq As Double = 100000000.0
    Public nitemm_freq As String = "Default"
    Public accelerate_freq As String = "NO"
    Public nvector_freq As String = "Default"
    Public tolerance_freq As String = "Default"
    Public start_type_freq As String = "LANCZOS"
    Public nstvect_freq As Integer = 0
    Public method_freq As String = "SUBSPACE-ITERATION"
    Public modal_stresses_freq As String = "NO"
    Public iprint_freq As String = "NO"
    Public nshift_freq As String = "AUTO"
    Public nshift_block_freq As Integer = 50
    Public interval_freq As String = "NO"
    Public fmin_freq As Double = 0.0
    Public fmax_freq As String = "Default"
    '   MODE SUPERPOSITION:
    Public nmodes_mode_superposition As Integer = 0
    Public frequencies_mode_superposition As String = "YES"
    '   LARGE DISPLACEMENT COLLAPSE:
    Public LDC_type As String = "Point" '         Node/Point
    ''' <summary>
    ''' LDC_label, LDC_disp and LDC_dismax have no initializer, so they hold 0 until the collapse
    ''' block is read.
    ''' </summary>
    Public LDC_label As Integer '                 Node/point ID
    Public LDC_DOF As Integer = 1 '               Direction of displacement
    Public LDC_disp As Double '                    Displacement value
    Public LDC_temp As String = "CONSTANT" '      Temperature function
    Public LDC_rprint As String = "NO" '         Reaction printout
    Public LDC_continue As String = "NO" '        Restart required
    Public LDC_subdivision As Integer = 10 '     Maximum subdivision allowed
    Public LDC_alpha As Double = 3.0 '             Subdivision control parameter
    Public LDC_dismax As Double '                  Maximum displacement allowed

    Public Sub melvarel_analysis_settings()

        ' GetObject with an empty path binds to an already running FEMAP instance. If none is
        ' running, it raises a runtime error before any field changes.
        Dim myModel As femap.model
        myModel = GetObject(, "femap.model")

        ' title receives each GetTitle result, is overwritten block by block and never tested. The
        ' reads that follow a GetTitle run whatever it returned.
        Dim title As Integer

        'USERDATA READING
        Dim ud_anal_type As femap.UserData
        Dim ud_statics As femap.UserData
        Dim ud_implicit As femap.UserData
        Dim ud_explicit As femap.UserData
        Dim ud_freq As femap.UserData
        Dim ud_mode_superposition As femap.UserData
        Dim ud_large_disp_collapse As femap.UserData

        'UserData read here
        '-----------------------------------------
        ud_anal_type = myModel.feUserData
        title = ud_anal_type.GetTitle("melvarel_analysis_set")
        ud_anal_type.ReadString(feprogram)
        ud_anal_type.ReadLong(analysis)

        '---------------------------------------
        ud_statics = myModel.feUserData
        title = ud_statics.GetTitle("melvarel_statics")
        ud_statics.ReadString(automatic_statics)
        ud_statics.ReadLong(max_subdivision_statics)
        ud_statics.ReadDouble(dtmax_statics)
        ud_statics.ReadDouble(divfac_statics)
        ud_statics.ReadString(restore_statics)
        ud_statics.ReadLong(nsteps)
        ud_statics.ReadLong(maxite)
        ud_statics.ReadDouble(maxdispf)
        ud_statics.ReadDouble(stabf)
        ud_statics.ReadDouble(lsdampf)
        ud_statics.ReadDouble(lsmassf)
        ud_statics.ReadDouble(ctdampf)
        ud_statics.ReadString(resps)
        ud_statics.ReadDouble(resfac1)
        ud_statics.ReadDouble(resfac2)
        ud_statics.ReadString(stabilize_statics)
        ud_statics.ReadDouble(stabfactor_statics)
        ud_statics.ReadString(damping_stabilization_statics)
        ud_statics.ReadDouble(normal_damping_statics)
        ud_statics.ReadDouble(tangential_damping_statics)

        '--------------------------------------------
        ud_implicit = myModel.feUserData
        title = ud_implicit.GetTitle("melvarel_implicit")
        ud_implicit.ReadString(automatic_implicit)
        ud_implicit.ReadLong(max_subdivision_implicit)
        ud_implicit.ReadDouble(dtmax_implicit)
        ud_implicit.ReadDouble(divfac_implicit)
        ud_implicit.ReadString(restore_implicit)
        ud_implicit.ReadString(method)
        ud_implicit.ReadDouble(delta)
        ud_implicit.ReadDouble(alpha)
        ud_implicit.ReadDouble(gamma)
        ud_implicit.ReadString(stabilize_implicit)
        ud_implicit.ReadDouble(stabfactor_implicit)
        ud_implicit.ReadString(damping_stabilization_implicit)
        ud_implicit.ReadDouble(normal_damping_implicit)
        ud_implicit.ReadDouble(tangential_damping_implicit)

        '-----------------------------------------------
        ud_explicit = myModel.feUserData
        title = ud_explicit.GetTitle("melvarel_explicit")
        ud_explicit.ReadString(timestep_explicit)
        ud_explicit.ReadLong(ncrstep)
        ud_explicit.ReadDouble(crstep)
        ud_explicit.ReadDouble(mass_scale)
        ud_explicit.ReadDouble(dtmin1)
        ud_explicit.ReadDouble(dtmin2)

        '--------------------------------------------
        ud_freq = myModel.feUserData
        title = ud_freq.GetTitle("melvarel_freq")
        ud_freq.ReadLong(neigen_freq)
        ud_freq.ReadLong(nmode_freq)
        ud_freq.ReadString(rigid_body_freq)
        ud_freq.ReadDouble(rshift_freq)
        ud_freq.ReadDouble(cutoff_freq)
        ud_freq.ReadString(nitemm_freq)
        ud_freq.ReadString(accelerate_freq)
        ud_freq.ReadString(nvector_freq)
        ud_freq.ReadString(tolerance_freq)
        ud_freq.ReadString(start_type_freq)
        ud_freq.ReadLong(nstvect_freq)
        ud_freq.ReadString(method_freq)
        ud_freq.ReadString(modal_stresses_freq)
        ud_freq.ReadString(iprint_freq)
        ud_freq.ReadString(nshift_freq)
        ud_freq.ReadLong(nshift_block_freq)
        ud_freq.ReadString(interval_freq)
        ud_freq.ReadDouble(fmin_freq)
        ud_freq.ReadString(fmax_freq)

        '--------------------------------------------
        ud_mode_superposition = myModel.feUserData
        title = ud_mode_superposition.GetTitle("melvarel_mode_superposition")
        ud_mode_superposition.ReadLong(nmodes_mode_superposition)
        ud_mode_superposition.ReadString(frequencies_mode_superposition)

        '-------------------------------------------------------------
        ud_large_disp_collapse = myModel.feUserData
        title = ud_large_disp_collapse.GetTitle("melvarel_collapse")
        ud_large_disp_collapse.ReadString(LDC_type)
        ud_large_disp_collapse.ReadLong(LDC_label)
        ud_large_disp_collapse.ReadLong(LDC_DOF)
        ud_large_disp_collapse.ReadDouble(LDC_disp)
        ud_large_disp_collapse.ReadString(LDC_temp)
        ud_large_disp_collapse.ReadString(LDC_rprint)
        ud_large_disp_collapse.ReadString(LDC_continue)
        ud_large_disp_collapse.ReadLong(LDC_subdivision)
        ud_large_disp_collapse.ReadDouble(LDC_alpha)
        ud_large_disp_collapse.ReadDouble(LDC_dismax)
    End Sub
End Module
