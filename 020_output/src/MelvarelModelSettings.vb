' Reads the "model_set" user-data record of the running FEMAP model into module-level settings,
' which the rest of the program can read after melvarel_model_settings has run. The fields are
' read in one fixed order: a six-integer DOF array, then solution, integration, shell, contact,
' reaction, bolt-step, rigid-link and mesh-conversion settings. The initialisers are the values
' kept for any field that a read leaves unchanged.
Imports femap

Module MelvarelModelSettings

    ''' <summary>
    ''' Holds the six integers read from the record, or six zeros if that read fails. It stays
    ''' Nothing until melvarel_model_settings runs.
    ''' </summary>
    Public idof As Object = Nothing
    Public incompatible_modes As String = "AUTOMATIC"
    Public formulation As String = "DEFAULT"
    Public extend_sscurve As String = "YES"
    Public convert_ssval As String = "NO"
    Public mass_matrix As String = "CONSISTENT"
    Public rayleigh_damping_alpha As Double = 0.0
    Public rayleigh_damping_beta As Double = 0.0
    Public displacement As String = "SMALL"
    Public strain As String = "SMALL"
    Public ul_formulation As String = "DEFAULT"
    Public tint_type As String = "GAUSS"
    Public tint As Integer = 2
    Public stiffness_factor As Double = 0.0001
    Public shell_type As String = "STANDARD"
    Public shell_warping As String = "NO"
    Public shell_tying As String = "YES"
    Public nelprs As String = "AUTOMATIC"
    Public nelpt As String = "AUTOMATIC"
    Public contact_disp As String = "LARGE"
    Public tension_consistent As String = "NO"
    Public nsuppress As Integer = 0
    Public reactions As String = "YES"
    Public bolt_step As Integer = 1

    Public rigidlink_disp As String = "DEFAULT"

    Public mesh_convert As String = "NO"
    Public mesh_convert_type As String = "TWODSOLID"
    Public mesh_convert_skew As String = "NO"
    Public mesh_convert_load As String = "YES"
    Public mesh_convert_ncoincide As String = "NEW"
    Public shellndof As String = "AUTOMATIC"

    Public Sub melvarel_model_settings()
        Dim femap As femap.model
        Dim rc As Integer
        femap = GetObject(, "femap.model")
        Dim uset As femap.UserData
        uset = femap.feUserData
        rc = uset.GetTitle("model_set")
        ' idof receives six integers. If this read fails, idof is set to six zeros instead. rc
        ' holds only this read's result; the later reads are not checked.
        rc = uset.ReadLongArray(6, idof)

        ' The six zeros are built explicitly. default_dof refers to this same array and is
        ' assigned to idof only when the array read did not return FE_OK.
        Dim id(5) As Integer
        id(0) = 0
        id(1) = 0
        id(2) = 0
        id(3) = 0
        id(4) = 0
        id(5) = 0
        Dim default_dof As Integer() = id
        If (rc <> zReturnCode.FE_OK) Then
            idof = default_dof
        End If

        ' Each remaining read consumes the next field in the record, so adding or removing a read
        ' here shifts every setting after it.
        uset.ReadString(incompatible_modes)
        uset.ReadString(formulation)
        uset.ReadString(extend_sscurve)
        uset.ReadString(convert_ssval)
        uset.ReadString(mass_matrix)
        uset.ReadDouble(rayleigh_damping_alpha)
        uset.ReadDouble(rayleigh_damping_beta)

        uset.ReadString(displacement)
        uset.ReadString(strain)
        uset.ReadString(ul_formulation)
        uset.ReadString(tint_type)
        uset.ReadLong(tint)
        uset.ReadDouble(stiffness_factor)

        uset.ReadString(shell_type)
        uset.ReadString(shell_warping)
        uset.ReadString(shell_tying)
        uset.ReadString(nelprs)
        uset.ReadString(nelpt)
        uset.ReadString(contact_disp)
        uset.ReadString(tension_consistent)
        uset.ReadLong(nsuppress)
        uset.ReadString(reactions)

        ' bolt_step is a single integer placed between the reactions text and the rigid-link text
        ' in the record.
        uset.ReadLong(bolt_step)

        uset.ReadString(rigidlink_disp)

        uset.ReadString(mesh_convert)
        uset.ReadString(mesh_convert_type)
        uset.ReadString(mesh_convert_skew)

        uset.ReadString(mesh_convert_load)

        uset.ReadString(mesh_convert_ncoincide)

        uset.ReadString(shellndof)

    End Sub

End Module
