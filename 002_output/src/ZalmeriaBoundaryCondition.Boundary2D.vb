Partial Module ZalmeriaBoundaryCondition
    ''' <summary>
    ''' Translates every stored 2D special boundary condition into the solver file through writer w.
    ''' bc_edgeset, bc_nodeset and apply_bc are running IDs passed ByRef; each advances by one per
    ''' set or entry written, so the caller gets the next free value. Function numbers used by the
    ''' conditions are appended to load_func_array as stored, before the plus-one shift applied in
    ''' the written cards.
    ''' </summary>
    Sub ZalmeriaBoundary2D(ByVal w As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByRef bc_edgeset As Object, ByRef bc_nodeset As Object, ByRef apply_bc As Object, ByRef load_func_array As Object)

        'User Data for Boundary Condition Definitions
        Dim fem As femap.UserData = App.feUserData
        ' Each condition type reads its own titled block through a separate UserData object, while
        ' fem reads only the special_bc_2D index.
        Dim wall2D As femap.UserData = App.feUserData
        Dim fsi2D As femap.UserData = App.feUserData
        Dim boundarypressure2D As femap.UserData = App.feUserData
        Dim fixedpressure2D As femap.UserData = App.feUserData
        Dim inletvelocity2D As femap.UserData = App.feUserData
        Dim inletturbulence2D As femap.UserData = App.feUserData
        Dim gap2D As femap.UserData = App.feUserData
        Dim movingwall2D As femap.UserData = App.feUserData

        'Initialize for boundary pressure boundary condition
        Dim bc_traction_name As New ArrayList
        Dim bc_traction_edgeset As New ArrayList
        Dim bc_traction_load As New ArrayList
        Dim bc_traction_load_mat As New ArrayList

        'Initialize for fixed pressure boundary condition
        Dim bc_fixedpressure_name As New ArrayList
        Dim bc_fixedpressure_nodeset As New ArrayList
        Dim bc_fixedpressure_load_mat As New ArrayList

        'Initialize for inlet velocity boundary condition
        Dim bc_inlet_velocity_name As New ArrayList
        Dim bc_inlet_velocity_nodeset As New ArrayList
        Dim bc_inlet_velocity_load_data As New ArrayList
        ' Velocity components are held as strings and written unchanged, so a component can be a
        ' word such as Free as well as a number.
        Dim vxNo, vyNo, vzNo As String 'Velocity direction variables

        'Initialize for inlet turbulence boundary condition
        Dim bc_turb_name As New ArrayList
        Dim bc_turb_nodeset As New ArrayList
        Dim bc_turb_load_mat As New ArrayList

        'Gap boundary condition variables
        Dim gapstatus, gaptype As String

        'Initialize and Declare Variables-------------------------------------
        Dim rc As Integer
        Dim bccount, bcID, bcType As Integer

        'Variables for Special Solver Boundary Conditions------------------------
        Dim dx, dy, dz, x0, y0, z0 As Double


        '----------------------------------------------------------------------------------
        'Boundary Conditions
        '----------------------------------------------------------------------------------

        Dim nError As Integer
        nError = 0

        'Read Boundary Condition Data from Database
        rc = fem.GetTitle("special_bc_2D")

        ' The index block is read in a fixed order: the count, then the stored error count, then
        ' one bcID and bcType pair per condition. Dropping or reordering any read shifts every
        ' later value.
        fem.ReadLong(bccount)
        fem.ReadLong(nError)
        ' i starts at 1 and is appended to each per-condition title. Blocks are therefore found by
        ' their position in the index, not by bcID.
        For i = 1 To bccount

            'Read Boundary Condition Data
            fem.ReadLong(bcID)
            fem.ReadLong(bcType)

            ' bcType selects the case: 1 wall, 2 FSI, 3 boundary pressure, 4 fixed pressure, 5
            ' inlet velocity, 6 inlet turbulence, 7 gap, 8 moving wall.
            Select Case bcType
                Case 1
                    'Get Title for each Boundary Condition and Read BC data
                    rc = wall2D.GetTitle("bc_wall_2D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim curvelist As Object = Nothing
                    Dim elemlist As Object = Nothing
                    Dim edgelist As Object = Nothing


                    'Variables
                    Dim elem_type As String = "CONVENTIONAL"
                    Dim elem_load As String = "HEAT-FLUX"
                    Dim bccurvno As Integer
                    Dim bccurvmatno As Integer
                    Dim bccurvmatval As Double
                    Dim bcTHERMval As Double
                    Dim bccurvTHERMno As Integer
                    Dim bcZeroVelocityID, bcSlipID As Integer

                    Dim bcedgecount, bcelemcount, bccurvecount As Integer

                    'Read Boundary Condition Entity IDs
                    wall2D.ReadLong(bccurvecount)
                    wall2D.ReadLongArray(bccurvecount, curvelist)
                    wall2D.ReadLong(bcelemcount)
                    wall2D.ReadLongArray(bcelemcount, elemlist)
                    wall2D.ReadLong(bcedgecount)
                    wall2D.ReadLongArray(bcedgecount, edgelist)

                    'Read Boundary Condition Load Data
                    wall2D.ReadLong(bcSlipID)
                    wall2D.ReadString(elem_type)
                    wall2D.ReadDouble(bcTHERMval)
                    wall2D.ReadLong(bccurvTHERMno)
                    wall2D.ReadDouble(dx)
                    wall2D.ReadDouble(dy)
                    wall2D.ReadDouble(dz)
                    wall2D.ReadDouble(x0)
                    wall2D.ReadDouble(y0)
                    wall2D.ReadDouble(z0)
                    wall2D.ReadString(elem_load)
                    wall2D.ReadDouble(bccurvmatval)
                    wall2D.ReadLong(bccurvno)
                    wall2D.ReadLong(bccurvmatno)
                    wall2D.ReadLong(bcZeroVelocityID)

                    'add load function to array
                    If bccurvTHERMno <> 0 Then
                        ' The raw curve number goes into load_func_array and the header gets that
                        ' number plus one. Zero means no curve and is written as 0. For example, a
                        ' stored 2 adds 2 to the array and writes NCURVT=3.
                        load_func_array.Add(bccurvTHERMno)
                        bccurvTHERMno = bccurvTHERMno + 1
                    End If

                    If bccurvno <> 0 Then
                        load_func_array.Add(bccurvno)
                        bccurvno = bccurvno + 1
                    End If

                    'Write Out Boundary Condition
                    If bccurvecount <> 0 Or bcelemcount <> 0 Then
                        ' bc_edgeset names the set here and is referenced again at the end of the
                        ' header. It must not change until the header is written.
                        w.WriteLine("ELEDGESET NAME=" & bc_edgeset & " OPTION=ELEDGE")
                        w.WriteLine("*")

                        'BC Element Edges: on the curves, then the listed elements with their edge codes
                        WriteEdgeRows(w, prop_topo, prop_id, curvelist, bccurvecount, elemlist, bcelemcount, edgelist, "wall", bcID)

                        'End the Boundary Element Edge Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("BOUNDARY-CONDITION WALL NAME=" & bcID + 10000 & " GTYPE=ELEDGESET" & " SLIPC=" & bcSlipID & ",")
                        w.writeline("                   VTYPE=" & elem_type & " VT=" & bcTHERMval & " NCURVT=" & bccurvTHERMno & ",")
                        w.writeline("                   DX=" & dx & " DY=" & dy & " DZ=" & dz & ",")
                        w.writeline("                   X0=" & x0 & " Y0=" & y0 & " Z0=" & z0 & ",")
                        w.writeline("                   THERMAL=" & elem_load & " TVALUE=" & bccurvmatval & " NCURT=" & bccurvno & ",")
                        w.writeline("                   ALE-FACE=" & bcZeroVelocityID)
                        w.writeline("*")
                        ' This closes the header with the edge set the condition applies to,
                        ' followed by 0.
                        w.WriteLine("" & bc_edgeset & " 0")
                        w.writeline("*")

                        'Increment Boundary Condition Edge Set Counter
                        bc_edgeset = bc_edgeset + 1
                    Else
                        ' Lowering bccount here only changes the final message. A VB For loop
                        ' evaluates its upper bound once, so the loop over stored conditions is
                        ' not shortened.
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    wall2D.Truncate(0)
                    curvelist = Nothing

                Case 2
                    'Warning for fluid-structure interaction
                    If ZalmeriaAnalysisSettings.fsi_interaction = "NO" Then
                        MsgBox("FSI analysis is not currently active, please turn it on in Analysis Settings", vbInformation, "Warning")
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "FSI analysis is not currently active, please turn it on in Analysis Settings")
                    End If

                    'Get Title for each Boundary Condition and Read BC data
                    rc = fsi2D.GetTitle("bc_fsi_2D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim curvelist As Object = Nothing
                    Dim elemlist As Object = Nothing
                    Dim edgelist As Object = Nothing

                    'Variables
                    Dim elem_type As String = "CONVENTIONAL"
                    Dim elem_load As String = "HEAT-FLUX"
                    Dim bccurvno As Integer
                    Dim bccurvmatno As Integer
                    Dim bccurvmatval As Double
                    Dim bcTHERMval As Double
                    Dim bccurvTHERMno As Integer
                    Dim bcSlipID As Integer
                    Dim bcZeroVelocityID As Integer

                    Dim bcedgecount, bcelemcount, bccurvecount As Integer

                    'Read Boundary Condition Entity IDs
                    fsi2D.ReadLong(bccurvecount)
                    fsi2D.ReadLongArray(bccurvecount, curvelist)
                    fsi2D.ReadLong(bcelemcount)
                    fsi2D.ReadLongArray(bcelemcount, elemlist)
                    fsi2D.ReadLong(bcedgecount)
                    fsi2D.ReadLongArray(bcedgecount, edgelist)

                    'Read Boundary Condition Load Data
                    fsi2D.ReadLong(bcSlipID)
                    ' The FSI block stores the zero-velocity ID right after the slip ID, earlier
                    ' than the wall block does, so this read order differs from case 1.
                    fsi2D.ReadLong(bcZeroVelocityID)
                    fsi2D.ReadString(elem_type)
                    fsi2D.ReadDouble(bcTHERMval)
                    fsi2D.ReadLong(bccurvTHERMno)
                    fsi2D.ReadDouble(dx)
                    fsi2D.ReadDouble(dy)
                    fsi2D.ReadDouble(dz)
                    fsi2D.ReadDouble(x0)
                    fsi2D.ReadDouble(y0)
                    fsi2D.ReadDouble(z0)
                    fsi2D.ReadString(elem_load)
                    fsi2D.ReadDouble(bccurvmatval)
                    fsi2D.ReadLong(bccurvno)
                    fsi2D.ReadLong(bccurvmatno)

                    'add load function to array
                    If bccurvTHERMno <> 0 Then
                        load_func_array.Add(bccurvTHERMno)
                        bccurvTHERMno = bccurvTHERMno + 1
                    End If
                    If bccurvno <> 0 Then
                        load_func_array.Add(bccurvno)
                        bccurvno = bccurvno + 1
                    End If

                    'Write Out Boundary Condition
                    If bccurvecount <> 0 Or bcelemcount <> 0 Then
                        w.WriteLine("ELEDGESET NAME=" & bc_edgeset & " OPTION=ELEDGE")
                        w.WriteLine("*")

                        'BC Element Edges: on the curves, then the listed elements with their edge codes
                        WriteEdgeRows(w, prop_topo, prop_id, curvelist, bccurvecount, elemlist, bcelemcount, edgelist, "FSI", bcID)

                        'End the Boundary Element Edge Set
                        w.WriteLine("*")
                        'Write Boundary Condition Header
                        w.writeline("BOUNDARY-CONDITION FLUID-STRUCTURE NAME=" & bcID + 10000 & " GTYPE=ELEDGESET" & " SLIPC=" & bcSlipID & " FSBOUNDARY=" & bcZeroVelocityID & ",")
                        w.writeline("                   VTYPE=" & elem_type & " VT=" & bcTHERMval & " NCURVT=" & bccurvTHERMno & ",")
                        w.writeline("                   DX=" & dx & " DY=" & dy & " DZ=" & dz & ",")
                        w.writeline("                   X0=" & x0 & " Y0=" & y0 & " Z0=" & z0 & ",")
                        ' Every header line except the last ends with a comma. Here the THERMAL
                        ' line is last because the FSI card has no ALE-FACE line.
                        w.writeline("                   THERMAL=" & elem_load & " TVALUE=" & bccurvmatval & " NCURT=" & bccurvno)
                        w.writeline("*")
                        w.WriteLine("" & bc_edgeset & " 0")
                        w.writeline("*")

                        'Increment Boundary Condition Edge Set Counter
                        bc_edgeset = bc_edgeset + 1
                    Else
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If


                    fsi2D.Truncate(0)
                    curvelist = Nothing

                Case 3
                    'Get Title for each Boundary Condition and Read BC data
                    rc = boundarypressure2D.GetTitle("bc_boundary_pressure_2D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim curvelist As Object = Nothing
                    Dim elemlist As Object = Nothing
                    Dim edgelist As Object = Nothing

                    'Variables
                    Dim magnitude As Double
                    Dim bcpresfuncno As Integer
                    Dim under_int As Integer
                    Dim bcpresID As Integer


                    Dim bcedgecount, bcelemcount, bccurvecount As Integer

                    'Read Boundary Condition Entity IDs
                    boundarypressure2D.ReadLong(bccurvecount)
                    boundarypressure2D.ReadLongArray(bccurvecount, curvelist)
                    boundarypressure2D.ReadLong(bcelemcount)
                    boundarypressure2D.ReadLongArray(bcelemcount, elemlist)
                    boundarypressure2D.ReadLong(bcedgecount)
                    boundarypressure2D.ReadLongArray(bcedgecount, edgelist)

                    'Read Boundary Condition Load Data
                    boundarypressure2D.ReadDouble(magnitude)
                    ' under_int is carried unchanged to the last field of this condition's
                    ' NORMAL-TRACTION applied-load line.
                    boundarypressure2D.ReadLong(under_int)
                    boundarypressure2D.ReadLong(bcpresfuncno)
                    boundarypressure2D.ReadLong(bcpresID)

                    'Write Out Boundary Condition
                    If bccurvecount <> 0 Or bcelemcount <> 0 Then
                        w.WriteLine("ELEDGESET NAME=" & bc_edgeset & " OPTION=ELEDGE")
                        w.WriteLine("*")

                        'BC Element Edges: on the curves, then the listed elements with their edge codes
                        WriteEdgeRows(w, prop_topo, prop_id, curvelist, bccurvecount, elemlist, bcelemcount, edgelist, "boundary pressure", bcID)

                        'End the Boundary Element Edge Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("LOAD NORMAL-TRACTION NAME=" & bcID + 10000 & " MAGNITUDE=" & magnitude)
                        w.WriteLine("*")

                        'Store Pressure Boundary Conditon for Applied Boundary Conditons
                        bc_traction_name.Add(bcID + 10000)
                        bc_traction_edgeset.Add(bc_edgeset)
                        bc_traction_load.Add(under_int)
                        ' The function number is used without a zero check. A stored 3 adds 3 to
                        ' load_func_array and writes 4 in the APPLY-LOAD line; a stored 0 adds 0
                        ' and writes 1.
                        bc_traction_load_mat.Add(bcpresfuncno + 1)
                        load_func_array.Add(bcpresfuncno)

                        'Increment Boundary Condition Edge Set Counter
                        bc_edgeset = bc_edgeset + 1
                    Else
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If


                    boundarypressure2D.Truncate(0)
                    curvelist = Nothing

                Case 4
                    'Get Title for each Boundary Condition and Read BC data
                    rc = fixedpressure2D.GetTitle("bc_fixed_pressure_2D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim pointlist As Object = Nothing
                    Dim curvelist As Object = Nothing
                    Dim facelist As Object = Nothing
                    Dim nodelist As Object = Nothing


                    'Variables
                    Dim magnitude As Double
                    Dim bcpresfuncno As Integer
                    Dim bcpresID As Integer

                    Dim bcpointcount, bccurvecount, bcnodecount, bcfacecount As Integer

                    'Read Boundary Condition Entity IDs
                    fixedpressure2D.ReadLong(bcpointcount)
                    fixedpressure2D.ReadLongArray(bcpointcount, pointlist)
                    fixedpressure2D.ReadLong(bccurvecount)
                    fixedpressure2D.ReadLongArray(bccurvecount, curvelist)
                    fixedpressure2D.ReadLong(bcfacecount)
                    fixedpressure2D.ReadLongArray(bcfacecount, facelist)
                    fixedpressure2D.ReadLong(bcnodecount)
                    fixedpressure2D.ReadLongArray(bcnodecount, nodelist)


                    'Read Boundary Condition Load Data
                    fixedpressure2D.ReadDouble(magnitude)
                    fixedpressure2D.ReadLong(bcpresfuncno)
                    fixedpressure2D.ReadLong(bcpresID)

                    'Write Out Boundary Condition
                    If bcpointcount <> 0 Or bccurvecount <> 0 Or bcfacecount <> 0 Or bcnodecount <> 0 Then
                        w.WriteLine("NODESET NAME=" & bc_nodeset & " OPTION=NODE")
                        w.WriteLine("*")

                        WriteNodeRows(w, pointlist, bcpointcount, curvelist, bccurvecount, facelist, bcfacecount, nodelist, bcnodecount, "fixed pressure", bcID)
                        'End the Boundary Node Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("LOAD NODAL-PRESSURE NAME=" & bcID + 10000 & " MAGNITUDE=" & magnitude)
                        w.WriteLine("*")

                        'Store Fixed Pressure Boundary Condition for Applied Boundary Condition
                        bc_fixedpressure_name.Add(bcID + 10000)
                        bc_fixedpressure_nodeset.Add(bc_nodeset)
                        bc_fixedpressure_load_mat.Add(bcpresfuncno + 1)
                        load_func_array.Add(bcpresfuncno)

                        'Increment Boundary Condition Node Set Counter
                        bc_nodeset = bc_nodeset + 1

                    Else
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If


                    fixedpressure2D.Truncate(0)

                Case 5
                    'Get Title for each Boundary Condition and Read BC data
                    rc = inletvelocity2D.GetTitle("bc_inlet_velocity_2D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim pointlist As Object = Nothing
                    Dim curvelist As Object = Nothing
                    Dim facelist As Object = Nothing
                    Dim nodelist As Object = Nothing

                    ' These defaults are replaced by the stored strings read below, which then go
                    ' into VX, VY and VZ unchanged.
                    vxNo = "Free"
                    vyNo = "Free"
                    vzNo = "Free"

                    'Variables
                    Dim bcvelID As Integer
                    Dim bcvelfuncno As Integer

                    Dim bcpointcount, bccurvecount, bcnodecount, bcfacecount As Integer

                    'Read Boundary Condition Entity IDs
                    inletvelocity2D.ReadLong(bcpointcount)
                    inletvelocity2D.ReadLongArray(bcpointcount, pointlist)
                    inletvelocity2D.ReadLong(bccurvecount)
                    inletvelocity2D.ReadLongArray(bccurvecount, curvelist)
                    inletvelocity2D.ReadLong(bcfacecount)
                    inletvelocity2D.ReadLongArray(bcfacecount, facelist)
                    inletvelocity2D.ReadLong(bcnodecount)
                    inletvelocity2D.ReadLongArray(bcnodecount, nodelist)

                    'Read Boundary Condition Load Data
                    inletvelocity2D.ReadString(vxNo)
                    inletvelocity2D.ReadString(vyNo)
                    inletvelocity2D.ReadString(vzNo)
                    inletvelocity2D.ReadLong(bcvelfuncno)
                    inletvelocity2D.ReadLong(bcvelID)

                    'Write Out Boundary Condition
                    If bcpointcount <> 0 Or bccurvecount <> 0 Or bcfacecount <> 0 Or bcnodecount <> 0 Then
                        w.WriteLine("NODESET NAME=" & bc_nodeset & " OPTION=NODE")
                        w.WriteLine("*")

                        WriteNodeRows(w, pointlist, bcpointcount, curvelist, bccurvecount, facelist, bcfacecount, nodelist, bcnodecount, "inlet velocity", bcID)
                        'End the Boundary Node Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("LOAD VELOCITY NAME=" & bcID + 10000 & " VX=" & vxNo & " VY=" & vyNo & " VZ=" & vzNo)
                        w.WriteLine("*")

                        'Store Velocity Boundary Condition to an Array
                        bc_inlet_velocity_name.Add(bcID + 10000)
                        bc_inlet_velocity_nodeset.Add(bc_nodeset)
                        ' This uses the same shift as the other loads, with no zero check. The raw
                        ' function number goes into load_func_array and the APPLY-LOAD line gets
                        ' it plus one.
                        bc_inlet_velocity_load_data.Add(bcvelfuncno + 1)
                        load_func_array.Add(bcvelfuncno)

                        'Increment Boundary Condition Node Set Counter
                        bc_nodeset = bc_nodeset + 1
                    Else
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    inletvelocity2D.Truncate(0)


                Case 6
                    'Warning for turbulence model
                    If ZalmeriaAnalysisSettings.turbulent = "NO" Then
                        MsgBox("Turbulent flow model is not currently active, please turn it on in Analysis Settings", vbInformation, "Warning")
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Turbulent flow model is not currently active, please turn it on in Analysis Settings")
                    End If

                    'Get Title for each Boundary Condition and Read BC data
                    rc = inletturbulence2D.GetTitle("bc_inlet_turbulence_2D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim pointlist As Object = Nothing
                    Dim curvelist As Object = Nothing
                    Dim facelist As Object = Nothing
                    Dim nodelist As Object = Nothing

                    'Variables
                    Dim bcturbID As Integer
                    Dim bcturbfuncno As Integer
                    Dim bcpointcount, bccurvecount, bcnodecount, bcfacecount As Integer
                    Dim DefType As String = "INPUT"
                    Dim KE_T As String = "Free"
                    Dim Eps_T As String = "Free"
                    Dim bcvelocitycomp As Double
                    Dim bcscale As Double
                    Dim bcIntensity As Double

                    'Read Boundary Condition Entity IDs
                    inletturbulence2D.ReadLong(bcpointcount)
                    inletturbulence2D.ReadLongArray(bcpointcount, pointlist)
                    inletturbulence2D.ReadLong(bccurvecount)
                    inletturbulence2D.ReadLongArray(bccurvecount, curvelist)
                    inletturbulence2D.ReadLong(bcfacecount)
                    inletturbulence2D.ReadLongArray(bcfacecount, facelist)
                    inletturbulence2D.ReadLong(bcnodecount)
                    inletturbulence2D.ReadLongArray(bcnodecount, nodelist)

                    'Read Boundary Condition Load Data
                    inletturbulence2D.ReadString(DefType)
                    inletturbulence2D.ReadLong(bcturbfuncno)
                    inletturbulence2D.ReadLong(bcturbID)
                    inletturbulence2D.ReadString(KE_T)
                    inletturbulence2D.ReadString(Eps_T)
                    inletturbulence2D.ReadDouble(bcIntensity)
                    inletturbulence2D.ReadDouble(bcvelocitycomp)
                    inletturbulence2D.ReadDouble(bcscale)


                    'Write Out Boundary Condition
                    If bcpointcount <> 0 Or bccurvecount <> 0 Or bcfacecount <> 0 Or bcnodecount <> 0 Then
                        w.WriteLine("NODESET NAME=" & bc_nodeset & " OPTION=NODE")
                        w.WriteLine("*")

                        WriteNodeRows(w, pointlist, bcpointcount, curvelist, bccurvecount, facelist, bcfacecount, nodelist, bcnodecount, "inlet turbulence", bcID)
                        'End the Boundary Node Set
                        w.WriteLine("*")

                        'Write Boundary Condition Header
                        w.writeline("LOAD TURBULENCE NAME=" & bcID + 10000 & " K-ENERGY=" & KE_T & " E-DISSIPATION=" & Eps_T & " LOAD=" & DefType & ",")
                        w.writeline("                INTENSITY=" & bcIntensity & " VELOCITY=" & bcvelocitycomp & " LSCALE=" & bcscale)
                        w.WriteLine("*")

                        'Store Turbulence Boundary Condition to an Array
                        bc_turb_name.Add(bcID + 10000)
                        bc_turb_nodeset.Add(bc_nodeset)
                        bc_turb_load_mat.Add(bcturbfuncno + 1)
                        load_func_array.Add(bcturbfuncno)

                        'Increment Boundary Condition Node Set Counter
                        bc_nodeset = bc_nodeset + 1
                    Else
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    inletturbulence2D.Truncate(0)

                Case 7
                    'Get Title for each Boundary Condition and Read BC data
                    rc = gap2D.GetTitle("bc_gap_2D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim curvelist As Object = Nothing
                    Dim elemlist As Object = Nothing
                    Dim edgelist As Object = Nothing

                    ' These defaults for the gap strings are replaced by the stored values read
                    ' below.
                    gaptype = "TIME"
                    gapstatus = "CLOSED"

                    'Variables
                    Dim bcgapfuncno As Integer
                    Dim bcgapcount, bcgapSLID As Integer
                    Dim gap_status_open, gap_status_closed As Double

                    Dim bcedgecount, bcelemcount, bccurvecount As Integer

                    'Read Boundary Condition Entity IDs
                    gap2D.ReadLong(bccurvecount)
                    gap2D.ReadLongArray(bccurvecount, curvelist)
                    gap2D.ReadLong(bcelemcount)
                    gap2D.ReadLongArray(bcelemcount, elemlist)
                    gap2D.ReadLong(bcedgecount)
                    gap2D.ReadLongArray(bcedgecount, edgelist)

                    'Read Boundary Condition Load Data
                    gap2D.ReadLong(bcgapSLID)
                    gap2D.ReadString(gaptype)
                    gap2D.ReadLong(bcgapcount)
                    gap2D.ReadDouble(gap_status_closed)
                    gap2D.ReadDouble(gap_status_open)
                    gap2D.ReadString(gapstatus)
                    gap2D.ReadLong(bcgapfuncno)

                    'Gap Load
                    If bcgapcount <> 0 Then
                        'Function array for Gap curve
                        load_func_array.Add(bcgapcount)
                        bcgapcount = bcgapcount + 1
                    Else
                        bcgapcount = 1
                    End If

                    'Write Out Boundary Condition
                    If bccurvecount <> 0 Or bcelemcount <> 0 Then
                        w.WriteLine("ELEDGESET NAME=" & bc_edgeset & " OPTION=ELEDGE")
                        w.WriteLine("*")

                        'BC Element Edges: on the curves, then the listed elements with their edge codes
                        WriteEdgeRows(w, prop_topo, prop_id, curvelist, bccurvecount, elemlist, bcelemcount, edgelist, "gap", bcID)

                        'End the Boundary Element Edge Set
                        w.WriteLine("*")
                        'Write Boundary Condition Header
                        w.writeline("BOUNDARY-CONDITION GAP NAME=" & bcID + 10000 & " GTYPE=ELEDGESET" & " GAPTYPE=" & gaptype & ",")
                        w.writeline("                   STATUS=" & gapstatus & " OPENVALUE=" & gap_status_closed & " CLOSEVALUE=" & gap_status_open & ",")
                        w.writeline("                   SLIPC=" & bcgapSLID & " NCUR=" & bcgapcount)
                        w.writeline("*")
                        ' The gap card refers to its set by the bare set ID, while the wall, FSI
                        ' and moving-wall cards add " 0" after it.
                        w.WriteLine(bc_edgeset)
                        w.writeline("*")

                        'Increment Boundary Condition Edge Set Counter
                        bc_edgeset = bc_edgeset + 1
                    Else
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    gap2D.Truncate(0)
                    curvelist = Nothing

                Case 8
                    'Get Title for each Boundary Condition and Read BC data
                    rc = movingwall2D.GetTitle("bc_moving_wall_2D_" & i)

                    'Arrays for Boundary Condition Entities
                    Dim curvelist As Object = Nothing
                    Dim elemlist As Object = Nothing
                    Dim edgelist As Object = Nothing


                    'Variables
                    Dim elem_type As String = "CONVENTIONAL"
                    Dim elem_load As String = "HEAT-FLUX"
                    Dim bccurvno As Integer
                    Dim bccurvmatval As Double
                    ' These are curve numbers for X, Y and Z motion, each shifted like the thermal
                    ' curves before being written.
                    Dim bcMovingx, bcMovingy, bcMovingz As Integer
                    Dim bcMovingstart, bcMovingend As Double
                    Dim bcMovingID As Integer
                    Dim bcTHERMval1 As Double
                    Dim bccurvTHERMno1 As Integer
                    Dim bcZeroVelocityID1, bcSlipID1 As Integer

                    Dim bcedgecount, bcelemcount, bccurvecount As Integer

                    'Read Boundary Condition Entity IDs
                    movingwall2D.ReadLong(bccurvecount)
                    movingwall2D.ReadLongArray(bccurvecount, curvelist)
                    movingwall2D.ReadLong(bcelemcount)
                    movingwall2D.ReadLongArray(bcelemcount, elemlist)
                    movingwall2D.ReadLong(bcedgecount)
                    movingwall2D.ReadLongArray(bcedgecount, edgelist)

                    'Read Boundary Condition Load Data
                    movingwall2D.ReadLong(bcSlipID1)
                    movingwall2D.ReadLong(bcMovingx)
                    movingwall2D.ReadLong(bcMovingy)
                    movingwall2D.ReadLong(bcMovingz)
                    movingwall2D.ReadDouble(bcMovingstart)
                    movingwall2D.ReadDouble(bcMovingend)
                    movingwall2D.ReadString(elem_type)
                    movingwall2D.ReadDouble(bcTHERMval1)
                    movingwall2D.ReadLong(bccurvTHERMno1)
                    movingwall2D.ReadDouble(dx)
                    movingwall2D.ReadDouble(dy)
                    movingwall2D.ReadDouble(dz)
                    movingwall2D.ReadDouble(x0)
                    movingwall2D.ReadDouble(y0)
                    movingwall2D.ReadDouble(z0)
                    movingwall2D.ReadString(elem_load)
                    movingwall2D.ReadDouble(bccurvmatval)
                    movingwall2D.ReadLong(bccurvno)
                    movingwall2D.ReadLong(bcMovingID)
                    movingwall2D.ReadLong(bcZeroVelocityID1)

                    'add load function to array
                    If bcMovingx <> 0 Then
                        load_func_array.Add(bcMovingx)
                        bcMovingx = bcMovingx + 1
                    End If
                    If bcMovingy <> 0 Then
                        load_func_array.Add(bcMovingy)
                        bcMovingy = bcMovingy + 1
                    End If
                    If bcMovingz <> 0 Then
                        load_func_array.Add(bcMovingz)
                        bcMovingz = bcMovingz + 1
                    End If
                    If bccurvTHERMno1 <> 0 Then
                        load_func_array.Add(bccurvTHERMno1)
                        bccurvTHERMno1 = bccurvTHERMno1 + 1
                    End If

                    If bccurvno <> 0 Then
                        load_func_array.Add(bccurvno)
                        bccurvno = bccurvno + 1
                    End If


                    If bccurvecount <> 0 Or bcelemcount <> 0 Then
                        w.WriteLine("ELEDGESET NAME=" & bc_edgeset & " OPTION=ELEDGE")
                        w.WriteLine("*")

                        'BC Element Edges: on the curves, then the listed elements with their edge codes
                        WriteEdgeRows(w, prop_topo, prop_id, curvelist, bccurvecount, elemlist, bcelemcount, edgelist, "moving wall", bcID)

                        'End the Boundary Element Edge Set
                        w.WriteLine("*")
                        'Write Boundary Condition Header
                        w.writeline("BOUNDARY-CONDITION WALL NAME=" & bcID + 10000 & " GTYPE=ELEDGESET" & " SLIPC=" & bcSlipID1 & ",")
                        ' This is the same WALL card as case 1 with the motion fields added.
                        ' MOVING=YES is written for every condition of this type.
                        w.writeline("                   MOVING=YES NCURX=" & bcMovingx & " NCURY=" & bcMovingy & " NCURZ=" & bcMovingz & ",")
                        w.writeline("                   START=" & bcMovingstart & " STOP=" & bcMovingend & ",")
                        w.writeline("                   VTYPE=" & elem_type & " VT=" & bcTHERMval1 & " NCURVT=" & bccurvTHERMno1 & ",")
                        w.writeline("                   DX=" & dx & " DY=" & dy & " DZ=" & dz & ",")
                        w.writeline("                   X0=" & x0 & " Y0=" & y0 & " Z0=" & z0 & ",")
                        w.writeline("                   THERMAL=" & elem_load & " TVALUE=" & bccurvmatval & " NCURT=" & bccurvno & ",")
                        w.writeline("                   ALE-FACE=" & bcZeroVelocityID1)
                        w.writeline("*")
                        w.WriteLine("" & bc_edgeset & " 0")
                        w.writeline("*")

                        'Increment Boundary Condition Edge Set Counter
                        bc_edgeset = bc_edgeset + 1
                    Else
                        bccount = bccount - 1
                        'Write Error Message
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for boundary condition " & bcID)
                    End If

                    movingwall2D.Truncate(0)
                    curvelist = Nothing

                ' Unrecognized types read no per-condition block and write nothing. bccount is
                ' left unchanged for them.
                Case Else
                    GoTo end_of_read_bc1


            End Select

end_of_read_bc1:

        Next i

        ' bccount now holds the stored count minus the conditions that had no entities.
        If bccount > 0 Then
            App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "" & bccount & " Boundary Condition(s) Translated.")
        End If


        '----------------------------------------------------------------------------------------------------
        'Write Special Solver Boundary Conditions to File
        '----------------------------------------------------------------------------------------------------

        If bc_traction_name.Count <> 0 Or bc_fixedpressure_name.Count <> 0 Or bc_inlet_velocity_name.Count <> 0 Or bc_turb_name.Count <> 0 Then

            'Apply Body Load to all nodes
            w.WriteLine("APPLY-LOAD BODY=0")

            'Boundary Pressure Boundary Condition Load Type (Name, edge_set_ID)
            For i = 0 To bc_traction_name.Count - 1
                w.WriteLine(apply_bc & " 'NORMAL-TRACTION' " & bc_traction_name(i) & " 'ELEMENT-EDGE' " & bc_traction_edgeset(i) & " 0 " & bc_traction_load_mat(i) & " 0.0 " & bc_traction_load(i))
                ' apply_bc is ByRef, so the caller continues numbering from the value left after
                ' the last entry.
                apply_bc = apply_bc + 1
            Next i

            'Fixed Pressure Boundary Condition Load Type
            For i = 0 To bc_fixedpressure_name.Count - 1
                ' Node-based entries end at the shifted function number; only traction lines carry
                ' the 0.0 and under_int fields.
                w.writeline(apply_bc & " 'NODAL-PRESSURE' " & bc_fixedpressure_name(i) & " 'NODE' " & bc_fixedpressure_nodeset(i) & " 0 " & bc_fixedpressure_load_mat(i))
                apply_bc = apply_bc + 1
            Next i

            'Velocity Boundary Condition Load Type
            For i = 0 To bc_inlet_velocity_name.Count - 1
                w.writeline(apply_bc & " 'VELOCITY' " & bc_inlet_velocity_name(i) & " 'NODE' " & bc_inlet_velocity_nodeset(i) & " 0 " & bc_inlet_velocity_load_data(i))
                apply_bc = apply_bc + 1
            Next i

            'Turbulence Boundary Condition Load Type
            For i = 0 To bc_turb_name.Count - 1
                w.writeline(apply_bc & " 'TURBULENCE' " & bc_turb_name(i) & " 'NODE' " & bc_turb_nodeset(i) & " 0 " & bc_turb_load_mat(i))
                apply_bc = apply_bc + 1
            Next i

            'End All Applied Boundary Condtion Section
            w.WriteLine("*")

        End If

    End Sub

    ''' <summary>
    ''' Node-set rows of a 2D condition: the nodes on its points, curves and surfaces, then its listed
    ''' nodes; a missing listed node gets a warning and is left out.
    ''' </summary>
    Private Sub WriteNodeRows(ByVal w As Object, ByVal pointlist As Object, ByVal pointcount As Integer, ByVal curvelist As Object, ByVal curvecount As Integer, _
                              ByVal facelist As Object, ByVal facecount As Integer, ByVal nodelist As Object, ByVal nodecount As Integer, ByVal kind As String, ByVal bcID As Integer)
        Dim fePoint As femap.Point = App.fePoint
        Dim feCurve As femap.Curve = App.feCurve
        Dim feSurface As femap.Surface = App.feSurface
        Dim feNode As femap.Node = App.feNode
        ' NoID is cleared after each entity so the next Nodes call fills a fresh array. NoID_num
        ' gives that array's length.
        Dim NoID As Object = Nothing
        Dim NoID_num As Integer

        For nodecnt = 0 To pointcount - 1
            If fePoint.Get(pointlist(nodecnt)) = femap.zReturnCode.FE_OK Then
                If fePoint.Nodes(NoID_num, NoID) = femap.zReturnCode.FE_OK Then
                    For nodeidcnt = 0 To NoID_num - 1
                        w.writeline(NoID(nodeidcnt))
                    Next nodeidcnt
                End If
                NoID = Nothing
            End If
        Next nodecnt

        For nodecnt = 0 To curvecount - 1
            If feCurve.Get(curvelist(nodecnt)) = femap.zReturnCode.FE_OK Then
                If feCurve.Nodes(True, True, NoID_num, NoID) = femap.zReturnCode.FE_OK Then
                    For nodeidcnt = 0 To NoID_num - 1
                        w.writeline(NoID(nodeidcnt))
                    Next nodeidcnt
                End If
                NoID = Nothing
            End If
        Next nodecnt

        For nodecnt = 0 To facecount - 1
            If feSurface.Get(facelist(nodecnt)) = femap.zReturnCode.FE_OK Then
                If feSurface.Nodes(True, True, NoID_num, NoID) = femap.zReturnCode.FE_OK Then
                    For nodeidcnt = 0 To NoID_num - 1
                        w.writeline(NoID(nodeidcnt))
                    Next nodeidcnt
                End If
                NoID = Nothing
            End If
        Next nodecnt

        ' The set header and closing asterisk are the caller's, written even if no node remains.
        For nodecnt = 0 To nodecount - 1
            If feNode.Get(nodelist(nodecnt)) = femap.zReturnCode.FE_FAIL Then
                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Node " & nodelist(nodecnt) & " does not exist in definition of " & kind & " boundary condition " & bcID & ".")
            Else
                w.writeline(nodelist(nodecnt))
            End If
        Next nodecnt
    End Sub

    ''' <summary>
    ''' Writes the rows "<edge code> <element> <group>" of one 2D element edge set: first the edges on
    ''' the curves (an element edge counts when both its corner nodes are on the curve), then the
    ''' listed elements with their stored FEMAP edge codes (3-5 tria, 3-6 quad). The group is the
    ''' EGROUP of the element's property and topology. Edge codes follow the sign of the element
    ''' normal along X as in slipping_boundary; other topologies are skipped.
    ''' </summary>
    Private Sub WriteEdgeRows(ByVal w As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByVal curvelist As Object, ByVal curvecount As Integer, _
                              ByVal elemlist As Object, ByVal elemcount As Integer, ByVal edgelist As Object, ByVal kind As String, ByVal bcID As Integer)
        Dim feElem As femap.Elem = App.feElem
        Dim feCurve As femap.Curve = App.feCurve
        Dim eids As Object = Nothing
        Dim grids As Object = Nothing
        Dim elemNo, gridNo, code, corners As Integer
        Dim propID_num As Integer

        'BC Element Edges on Curves
        For curvecnt = 0 To curvecount - 1
            If feCurve.Get(curvelist(curvecnt)) = femap.zReturnCode.FE_OK Then
                If feCurve.ElementsWithFaces(elemNo, eids) = femap.zReturnCode.FE_OK And feCurve.Nodes(True, True, gridNo, grids) = femap.zReturnCode.FE_OK Then
                    For elemcnt = 0 To elemNo - 1
                        feElem.Get(eids(elemcnt))
                        propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)
                        Select Case feElem.topology
                            Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6
                                corners = 3
                            Case femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8
                                corners = 4
                            Case Else
                                Continue For
                        End Select
                        ' Edge k runs from corner k to corner k + 1 and has FEMAP edge code k + 3.
                        For k = 0 To corners - 1
                            If Array.IndexOf(grids, feElem(k)) >= 0 And Array.IndexOf(grids, feElem((k + 1) Mod corners)) >= 0 Then
                                code = EdgeCode(feElem, k + 3)
                                If code <> 0 Then w.WriteLine("" & code & " " & eids(elemcnt) & " " & propID_num)
                            End If
                        Next k
                    Next elemcnt
                End If
                eids = Nothing
                grids = Nothing
            End If
        Next curvecnt

        'BC Elements
        For elemlistcnt = 0 To elemcount - 1
            If feElem.Get(elemlist(elemlistcnt)) = femap.zReturnCode.FE_FAIL Then
                App.feAppMessage(femap.zMessageColor.FCM_WARNING, "Element " & elemlist(elemlistcnt) & " does not exist in definition of " & kind & " boundary condition " & bcID & ".")
                Continue For
            End If
            propID_num = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)
            code = EdgeCode(feElem, edgelist(elemlistcnt))
            If code <> 0 Then w.WriteLine("" & code & " " & elemlist(elemlistcnt) & " " & propID_num)
        Next elemlistcnt
    End Sub

    ' The solver's edge number of FEMAP edge code 3-5 (tria) or 3-6 (quad) of a 2D element whose
    ' normal is +1 or -1 along X; 0 when there is none.
    Private Function EdgeCode(ByVal elem As femap.Elem, ByVal femapCode As Integer) As Integer
        Dim normal As Object = Nothing
        Dim table() As Integer
        Select Case elem.topology
            Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6
                elem.GetFaceNormal(1, normal)
                If normal(0) = 1 Then
                    table = New Integer() {3, 1, 2}
                ElseIf normal(0) = -1 Then
                    table = New Integer() {1, 3, 2}
                Else
                    Return 0
                End If
            Case femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8
                elem.GetFaceNormal(1, normal)
                If normal(0) = 1 Then
                    table = New Integer() {2, -1, -2, 1}
                ElseIf normal(0) = -1 Then
                    table = New Integer() {-2, -1, 2, 1}
                Else
                    Return 0
                End If
            Case Else
                Return 0
        End Select
        If femapCode < 3 Or femapCode - 3 >= table.Length Then Return 0
        Return table(femapCode - 3)
    End Function

End Module
