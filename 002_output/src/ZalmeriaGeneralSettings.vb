' Loads general run settings from the zalmeria_general_set user data block into public module
' fields: the reference point and scales, the input, output and execution flags, the restart
' options and a per-stage time-step table. The sub reads values in their stored order, which
' differs from the order in which the fields are declared.
Imports femap
Module ZalmeriaGeneralSettings

    Dim App As femap.model = GetObject(, "femap.model")

    'general settings
    Public tstart As Double = 0.0, nondimensional As String = "NO", xref As Double = 0.0, yref As Double = 0.0, zref As Double = 0.0, length_scale As Double = 1.0, velocity_scale As Double = 1.0, density_scale As Double = 1.0, heat_scale As Double = 1.0, temperature_scale As Double = 1.0, tref As Double = 0.0, mass_ratio As Double = 1.0
    Public input As String = "YES", output As String = "NO", execution_mode As String = "EXECUTE", irint As Integer = 1, restart_from_file As Boolean = False, restart_file As String = ""
    Public fcbi As String = "YES"
    ''' <summary>
    ''' Left untyped so the array reads below can assign arrays whose length is time_step_count.
    ''' </summary>
    Public time_step_count As Integer = 0, time_step = Nothing, time_increment = Nothing, output_interval = Nothing

    Public Sub Zalmeria_General_Settings()

        Dim rc As Integer
        Dim usr As femap.UserData
        usr = App.feUserData
        rc = usr.GetTitle("zalmeria_general_set")
        usr.ReadString(fcbi)
        usr.ReadDouble(tstart)
        usr.ReadString(nondimensional)
        usr.ReadDouble(xref)
        usr.ReadDouble(yref)
        usr.ReadDouble(zref)
        usr.ReadDouble(length_scale)
        usr.ReadDouble(velocity_scale)
        usr.ReadDouble(density_scale)
        usr.ReadDouble(heat_scale)
        usr.ReadDouble(temperature_scale)
        usr.ReadDouble(tref)
        usr.ReadDouble(mass_ratio)
        usr.ReadString(input)
        usr.ReadString(output)
        usr.ReadString(execution_mode)
        usr.ReadLong(irint)
        usr.ReadBool(restart_from_file)
        usr.ReadString(restart_file)
        usr.ReadLong(time_step_count)
        ' The three arrays are read using the count just read, and each is checked on its own; a
        ' read that does not return FE_OK leaves a one-entry table instead, with time step 1,
        ' increment 1.0 or output interval 1.
        rc = usr.ReadLongArray(time_step_count, time_step)
        If rc <> zReturnCode.FE_OK Then time_step = {1}
        rc = usr.ReadDoubleArray(time_step_count, time_increment)
        If rc <> zReturnCode.FE_OK Then time_increment = {1.0}
        rc = usr.ReadLongArray(time_step_count, output_interval)
        If rc <> zReturnCode.FE_OK Then output_interval = {1}

    End Sub

End Module
