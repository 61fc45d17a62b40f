Partial Module MelvarelLoads

    ' Header words of the two element load tables.
    Const LINE_LOADS_HEADER As String = "APPLY LINE-LOADS"
    ''' <summary>
    ''' Each of these header words is written as the first line of its element load table, followed
    ''' by a "*" line, and only when that table has at least one row.
    ''' </summary>
    Const PRESSURES_HEADER As String = "APPLY PRESSURES"

    ''' <summary>
    ''' Writes the active load set: the sets and LOAD lines of its definitions (through the
    ''' LoadDef_/LoadGeom_/LoadMesh_ routines), then the APPLY-LOAD table and the nodal and element load
    ''' tables. The set counters come back advanced, load_func_array holds the FEMAP IDs of the
    ''' functions used and load_set_id the ID of the set written (0 when no set is active).
    ''' </summary>
    Public Sub loads(ByVal model_type As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByRef nodeset As Integer, ByRef elementset As Integer, ByRef eledgeset As Integer, ByRef elfaceset As Integer, ByVal load_func_array As ArrayList, ByRef load_set_id As Integer, ByVal active_dof_list As ArrayList)
        ' fa refers to the same ArrayList object the caller passed in, so anything added through
        ' fa during this call is visible to the caller afterwards.
        Dim fa = load_func_array
        ' This LoadSet object serves as a cursor: Next moves it through the model's load sets, and
        ' it stays on the active set for the rest of the routine.
        Dim loadset As femap.LoadSet = App.feLoadSet
        Dim load_def As femap.LoadDefinition = App.feLoadDefinition
        ' lm is re-fetched from App.feLoadMesh for each nodal definition and again before the
        ' expanded-load scan, so neither loop starts from a previous loop's state.
        Dim lm As femap.LoadMesh

        ' Nodal loads, kinds 1 (force) to 8 (rotational acceleration): one entry per load in each list.
        Dim n_id(8), n_xOn(8), n_yOn(8), n_zOn(8), n_x(8), n_y(8), n_z(8), n_func(8) As ArrayList
        ' Index 0 of each of these arrays is never filled and stays Nothing; loadType is used
        ' directly as the index, so only kinds 1 to 8 may reach these lists.
        For k As Integer = 1 To 8
            n_id(k) = New ArrayList : n_xOn(k) = New ArrayList : n_yOn(k) = New ArrayList : n_zOn(k) = New ArrayList
            n_x(k) = New ArrayList : n_y(k) = New ArrayList : n_z(k) = New ArrayList : n_func(k) = New ArrayList
        Next
        ' The lists in each group are parallel: entry i of every list describes the same load. The
        ' writing loops below index them together, so every list in a group must stay the same
        ' length.
        Dim eLineLoad_id As New ArrayList, eLineLoad_group As New ArrayList, eLineLoad_face As New ArrayList, eLineLoad_direc As New ArrayList
        Dim eLineLoad_p1 As New ArrayList, eLineLoad_p2 As New ArrayList, eLineLoad_func As New ArrayList
        Dim ePressure_id As New ArrayList, ePressure_group As New ArrayList, ePressure_face As New ArrayList, ePressure_load_type As New ArrayList
        Dim ePressure_p1 As New ArrayList, ePressure_p2 As New ArrayList, ePressure_p3 As New ArrayList, ePressure_p4 As New ArrayList, ePressure_func As New ArrayList
        Dim NT_id As New ArrayList, NT_set As New ArrayList, NT_func As New ArrayList
        Dim HC_id As New ArrayList, HC_set As New ArrayList, HC_func As New ArrayList
        Dim PR_id As New ArrayList, PR_face As New ArrayList, PR_edge As New ArrayList, PR_func As New ArrayList
        Dim HD_id As New ArrayList, HD_face As New ArrayList, HD_edge As New ArrayList, HD_func As New ArrayList
        Dim CV_id As New ArrayList, CV_face As New ArrayList, CV_edge As New ArrayList, CV_func As New ArrayList
        Dim RD_id As New ArrayList, RD_face As New ArrayList, RD_edge As New ArrayList, RD_func As New ArrayList
        Dim HG_id As New ArrayList, HG_set As New ArrayList, HG_func As New ArrayList

        ' Only the set whose ID equals loadset.Active is exported.
        Dim found As Boolean = False
        Do While loadset.Next
            If loadset.ID = loadset.Active Then
                found = True
                Exit Do
            End If
        Loop
        ' When no set is active, nothing is written, load_set_id keeps the value the caller
        ' passed, and the set counters are left unchanged.
        If Not found Then Exit Sub
        load_set_id = loadset.ID

        ' NextLoadDef walks the definitions of the set the cursor stopped on. Any loadType not
        ' named in a Case falls through the Select without being collected or reported.
        Do While loadset.NextLoadDef(load_def)
            Select Case load_def.loadType
                Case 1 To 8
                    Dim k As Integer = load_def.loadType
                    lm = App.feLoadMesh
                    ' Every mesh load in a nodal definition is routed by the definition's kind k,
                    ' not by the load's own type.
                    Do While load_def.NextLoad(lm)
                        nodal_load(k, lm, n_id, n_xOn, n_yOn, n_zOn, n_x, n_y, n_z, n_func, fa)
                    Loop
                Case 9
                    LoadDef_Case09(load_def, fa, nodeset, NT_id, NT_set, NT_func)
                Case 10
                    LoadDef_Case10(load_def, fa, HC_id, nodeset, HC_set, HC_func)
                Case 41
                    LoadDef_Case41(load_def, fa, prop_topo, prop_id, eLineLoad_id, eLineLoad_group, eLineLoad_face, eLineLoad_direc, eLineLoad_p1, eLineLoad_p2, eLineLoad_func)
                Case 42
                    LoadDef_Case42(load_def, fa, prop_topo, prop_id, PR_id, elfaceset, eledgeset, PR_face, PR_edge, PR_func, ePressure_id, ePressure_group, ePressure_face, ePressure_p1, ePressure_p2, ePressure_p3, ePressure_p4, ePressure_func)
                Case 44
                    LoadDef_Case44(load_def, fa, model_type, prop_topo, prop_id, HD_id, elfaceset, HD_face, eledgeset, HD_edge, HD_func)
                Case 45
                    LoadDef_Case45(load_def, fa, model_type, prop_topo, prop_id, CV_id, elfaceset, CV_face, eledgeset, CV_edge, CV_func)
                Case 46
                    LoadDef_Case46(loadset, load_def, fa, model_type, prop_topo, prop_id, RD_id, elfaceset, RD_face, eledgeset, RD_edge, RD_func)
                Case 47
                    LoadDef_Case47(load_def, fa, prop_topo, prop_id, HG_id, elementset, HG_set, HG_func)
                Case 89
                    LoadGeom_Case89(load_def, fa, NT_id, nodeset, NT_set, NT_func)
                Case 133
                    LoadGeom_Case133(load_def, fa, NT_id, nodeset, NT_set, NT_func)
                Case 173
                    LoadGeom_Case173(load_def, fa, NT_id, nodeset, NT_set, NT_func)
                Case 90
                    LoadGeom_Case90(load_def, fa, HC_id, nodeset, HC_set, HC_func)
                Case 134
                    LoadGeom_Case134(load_def, fa, HC_id, nodeset, HC_set, HC_func)
                Case 140
                    LoadGeom_Case140(load_def, fa, model_type, prop_topo, prop_id, HD_id, eledgeset, HD_edge, HD_func)
                Case 141
                    LoadGeom_Case141(load_def, fa, model_type, prop_topo, prop_id, CV_id, eledgeset, CV_edge, CV_func)
                Case 142
                    LoadGeom_Case142(loadset, load_def, fa, model_type, prop_topo, prop_id, RD_id, eledgeset, RD_edge, RD_func)
                Case 180
                    LoadGeom_Case180(load_def, fa, model_type, prop_topo, prop_id, HD_id, elfaceset, HD_face, HD_func)
                Case 181
                    LoadGeom_Case181(load_def, fa, model_type, prop_topo, prop_id, CV_id, elfaceset, CV_face, CV_func)
                Case 182
                    LoadGeom_Case182(loadset, load_def, fa, model_type, prop_topo, prop_id, RD_id, elfaceset, RD_face, RD_func)
                Case 143
                    LoadGeom_Case143(load_def, fa, prop_topo, prop_id, HG_id, elementset, HG_set, HG_func)
                Case 183
                    LoadGeom_Case183(load_def, fa, prop_topo, prop_id, HG_id, elementset, HG_set, HG_func)
                Case 11
                    ' These unsupported kinds produce an error message and are skipped, but the
                    ' export goes on with the remaining definitions.
                    App.feAppMessage(zMessageColor.FCM_ERROR, "Heat generation is not supported in Load Set " & loadset.ID)
                Case 12
                    App.feAppMessage(zMessageColor.FCM_ERROR, "Nonlinear transient force is not supported in Load Set " & loadset.ID)
                Case 13 To 22
                    App.feAppMessage(zMessageColor.FCM_ERROR, "Fluid type of loads are not supported in Load Set " & loadset.ID)
                Case 43
                    App.feAppMessage(zMessageColor.FCM_ERROR, "Temperature is not supported in Load Set " & loadset.ID)
            End Select
        Loop

        ' Loads on geometry come back as expanded mesh loads; loads that belong to no definition too.
        loadset.Expand()
        ' Setting setID restricts lm.Next to loads in the active set.
        lm = App.feLoadMesh
        lm.setID = loadset.ID
        Do While lm.Next
            ' Non-expanded loads that belong to a definition were already read through NextLoad
            ' above, so this test keeps them from being collected twice.
            If lm.expanded Or lm.LoadDefinitionID = 0 Then
                Select Case lm.type
                    Case 1 To 8
                        nodal_load(lm.type, lm, n_id, n_xOn, n_yOn, n_zOn, n_x, n_y, n_z, n_func, fa)
                    Case 41
                        LoadMesh_Case41(lm, fa, prop_topo, prop_id, eLineLoad_id, eLineLoad_group, eLineLoad_face, eLineLoad_direc, eLineLoad_p1, eLineLoad_p2, eLineLoad_func)
                    Case 42
                        LoadMesh_Case42(lm, fa, prop_topo, prop_id, ePressure_id, ePressure_group, ePressure_face, ePressure_load_type, ePressure_p1, ePressure_p2, ePressure_p3, ePressure_p4, ePressure_func)
                End Select
            End If
        Loop
        ' This call pairs with the Expand above and comes only after the scan has read every
        ' expanded load.
        loadset.Compress()

        ' a. the APPLY-LOAD table of the named loads
        If NT_id.Count + HC_id.Count + PR_id.Count + HD_id.Count + CV_id.Count + RD_id.Count + HG_id.Count > 0 Then
            ' napply is passed ByRef to every apply_rows call, so numbering runs on across kinds.
            ' For example, two temperatures followed by one pressure become rows 1, 2 and 3.
            Dim napply As Integer = 1
            w.WriteLine("APPLY-LOAD BODY=0")
            apply_rows(napply, "TEMPERATURE", NT_id, "NODE", NT_set, NT_func)
            apply_rows(napply, "NODAL-HEATFLOW", HC_id, "NODE", HC_set, HC_func)
            ' A model_type of 0 targets element faces. Any other value targets element edges, and
            ' the face or edge set lists are chosen by the same test, so the target word always
            ' matches the sets written.
            Dim target As String = If(model_type = 0, "ELEMENT-FACE", "ELEMENT-EDGE")
            apply_rows(napply, "PRESSURE", PR_id, target, If(model_type = 0, PR_face, PR_edge), PR_func)
            apply_rows(napply, "HEATFLUX", HD_id, target, If(model_type = 0, HD_face, HD_edge), HD_func)
            apply_rows(napply, "CONVECTION", CV_id, target, If(model_type = 0, CV_face, CV_edge), CV_func)
            apply_rows(napply, "RADIATION", RD_id, target, If(model_type = 0, RD_face, RD_edge), RD_func)
            apply_rows(napply, "INTERNALHEAT", HG_id, "ELEMENT", HG_set, HG_func)
            w.WriteLine("*")
        End If

        ' b. nodal tables: translations (dof 1-3) of kinds 1, 3, 5, 7, rotations (dof 4-6) of 2, 4, 6, 8
        Dim headers() As String = {"", "APPLY CONCENTRATED-LOADS", "APPLY DISPLACEMENTS", "APPLY VELOCITIES", "APPLY ACCELERATIONS"}
        For pair As Integer = 1 To 4
            ' Each pair joins a translational kind with the rotational kind after it. For pair =
            ' 2, kt = 3 and kr = 4, so displacements and rotations share the "APPLY DISPLACEMENTS"
            ' table.
            Dim kt As Integer = 2 * pair - 1
            Dim kr As Integer = 2 * pair
            ' A single header covers both kinds, so it is written when either list has entries.
            If n_id(kt).Count + n_id(kr).Count > 0 Then
                w.WriteLine(headers(pair))
                w.WriteLine("*")
                nodal_rows(kt, 0, n_id, n_xOn, n_yOn, n_zOn, n_x, n_y, n_z, n_func)
                ' dof0 = 3 shifts the rotational components to DOFs 4-6, while translations use
                ' DOFs 1-3.
                nodal_rows(kr, 3, n_id, n_xOn, n_yOn, n_zOn, n_x, n_y, n_z, n_func)
                w.WriteLine("*")
            End If
        Next

        ' c. element load tables
        If eLineLoad_id.Count > 0 Then
            w.WriteLine(LINE_LOADS_HEADER)
            w.WriteLine("*")
            ' Fields are written space-separated in list order, with no fixed widths.
            For i As Integer = 0 To eLineLoad_id.Count - 1
                w.WriteLine(eLineLoad_id(i) & " " & eLineLoad_group(i) & " " & eLineLoad_face(i) & " " & eLineLoad_direc(i) & " " & eLineLoad_p1(i) & " " & eLineLoad_p2(i) & " " & eLineLoad_func(i))
            Next
            w.WriteLine("*")
        End If
        If ePressure_id.Count > 0 Then
            w.WriteLine(PRESSURES_HEADER)
            w.WriteLine("*")
            For i As Integer = 0 To ePressure_id.Count - 1
                w.WriteLine(ePressure_id(i) & " " & ePressure_group(i) & " " & ePressure_face(i) & " " & ePressure_p1(i) & " " & ePressure_p2(i) & " " & ePressure_p3(i) & " " & ePressure_p4(i) & " " & ePressure_func(i))
            Next
            w.WriteLine("*")
        End If
    End Sub

    ' One nodal load of kind 1..8 into that kind's lists.
    Private Sub nodal_load(ByVal k As Integer, ByVal lm As Object, ByVal n_id() As ArrayList, ByVal n_xOn() As ArrayList, ByVal n_yOn() As ArrayList, ByVal n_zOn() As ArrayList, ByVal n_x() As ArrayList, ByVal n_y() As ArrayList, ByVal n_z() As ArrayList, ByVal n_func() As ArrayList, ByVal fa As ArrayList)
        ' Kinds 1 and 2 receive no On-flag lists, so their n_xOn, n_yOn and n_zOn lists stay
        ' empty. This is why nodal_rows must not read flags for them.
        Select Case k
            Case 1
                LoadMesh_Case01(lm, n_id(k), n_x(k), n_y(k), n_z(k), n_func(k), fa)
            Case 2
                LoadMesh_Case02(lm, n_id(k), n_x(k), n_y(k), n_z(k), n_func(k), fa)
            Case 3
                LoadMesh_Case03(lm, n_id(k), n_xOn(k), n_yOn(k), n_zOn(k), n_x(k), n_y(k), n_z(k), n_func(k), fa)
            Case 4
                LoadMesh_Case04(lm, n_id(k), n_xOn(k), n_yOn(k), n_zOn(k), n_x(k), n_y(k), n_z(k), n_func(k), fa)
            Case 5
                LoadMesh_Case05(lm, n_id(k), n_xOn(k), n_yOn(k), n_zOn(k), n_x(k), n_y(k), n_z(k), n_func(k), fa)
            Case 6
                LoadMesh_Case06(lm, n_id(k), n_xOn(k), n_yOn(k), n_zOn(k), n_x(k), n_y(k), n_z(k), n_func(k), fa)
            Case 7
                LoadMesh_Case07(lm, n_id(k), n_xOn(k), n_yOn(k), n_zOn(k), n_x(k), n_y(k), n_z(k), n_func(k), fa)
            Case 8
                LoadMesh_Case08(lm, n_id(k), n_xOn(k), n_yOn(k), n_zOn(k), n_x(k), n_y(k), n_z(k), n_func(k), fa)
        End Select
    End Sub

    ' Rows "<node> <dof> <value> <func>" of kind k; forces and moments (no On flags) write non-zero components.
    Private Sub nodal_rows(ByVal k As Integer, ByVal dof0 As Integer, ByVal n_id() As ArrayList, ByVal n_xOn() As ArrayList, ByVal n_yOn() As ArrayList, ByVal n_zOn() As ArrayList, ByVal n_x() As ArrayList, ByVal n_y() As ArrayList, ByVal n_z() As ArrayList, ByVal n_func() As ArrayList)
        ' Only kinds above 2 have On flags. For kinds 1 and 2, a component is written when its
        ' value is non-zero: a force (0, 5, 0) at node 12 with function 0 yields the single row
        ' "12 2 5 0".
        Dim flagged As Boolean = k > 2
        For i As Integer = 0 To n_id(k).Count - 1
            ' The x, y and z entries for node i are gathered so that component c can be chosen by
            ' index.
            Dim value() As Object = {n_x(k)(i), n_y(k)(i), n_z(k)(i)}
            For c As Integer = 0 To 2
                Dim isOn As Boolean
                If flagged Then
                    ' This builds a three-element array of the flag lists, picks component c, then
                    ' entry i, and converts that entry to Boolean.
                    isOn = {n_xOn(k), n_yOn(k), n_zOn(k)}(c)(i)
                Else
                    ' Because value(c) is an Object, this comparison is resolved at run time.
                    isOn = value(c) <> 0
                End If
                ' The DOF written is dof0 + c + 1. For example, the z rotation of a kind-4 load
                ' gives 3 + 2 + 1 = 6.
                If isOn Then w.WriteLine(n_id(k)(i) & " " & (dof0 + c + 1) & " " & value(c) & " " & n_func(k)(i))
            Next
        Next
    End Sub

    ' APPLY-LOAD rows "<n> '<KIND>' <load id> '<TARGET>' <set> 0 <func>".
    Private Sub apply_rows(ByRef napply As Integer, ByVal kind As String, ByVal ids As ArrayList, ByVal target As String, ByVal sets As ArrayList, ByVal funcs As ArrayList)
        ' ids, sets and funcs are indexed together, so sets and funcs need at least as many
        ' entries as ids.
        For i As Integer = 0 To ids.Count - 1
            ' For example, with napply = 3, kind PRESSURE, id 7, target ELEMENT-FACE, set 2 and
            ' function 0, the row is "3 'PRESSURE' 7 'ELEMENT-FACE' 2 0 0". The fixed 0 sits
            ' between the set and the function.
            w.WriteLine(napply & " '" & kind & "' " & ids(i) & " '" & target & "' " & sets(i) & " 0 " & funcs(i))
            napply += 1
        Next
    End Sub

    ''' <summary>
    ''' A load at a node with an output system, in that system's components: csys is loaded with
    ''' the node's output system and the rectangular, cylindrical or spherical transform applied.
    ''' </summary>
    Public Sub LoadSkew(ByVal nd As Object, ByVal csys As Object, ByVal load_mesh As Object, ByRef fx As Object, ByRef fy As Object, ByRef fz As Object)
        ' csys is overwritten with the node's output system before the type is read, so any
        ' earlier contents of csys do not matter.
        csys.Get(nd.outCSys)
        ' When the system type is not 0, 1 or 2, no transform runs and fx, fy and fz keep the
        ' values the caller passed in.
        Select Case csys.type
            Case 0
                Skew_Rectangular(nd, csys, load_mesh, fx, fy, fz)
            Case 1
                Skew_Cylindrical(nd, csys, load_mesh, fx, fy, fz)
            Case 2
                Skew_Spherical(nd, csys, load_mesh, fx, fy, fz)
        End Select
    End Sub
End Module
