''' <summary>
''' Translates one FEMAP load set, chosen by an ID read from the model's user data, into
''' initial-condition text for displacements, rotations, velocities, rotational velocities,
''' accelerations, rotational accelerations and nodal temperatures. initial_conditions first walks
''' the set's load definitions. Loads that share one vector in the global system go into a numbered
''' node set with a single INITIAL-CONDITION block, and every other node is queued in parallel
''' per-kind lists. It then expands the set, adds expanded and definition-free loads to the same
''' lists, writes all queued entries as per-node records, and ends with a table pairing each
''' node-set number with its definition ID. The caller passes nodeset by reference as the next free
''' node-set number and gets it back advanced by one for each block written, while SameVector
''' supplies the vector test that decides node-set membership.
''' </summary>
Module MelvarelInitialConditions
    Public Sub initial_conditions(ByRef nodeset)
        Dim model As femap.model
        model = GetObject(, "femap.model")

        Dim i As Integer
        ' All three are Double. They receive the converted components for any node whose output
        ' system is not global, and they are overwritten for each such load, so the values must be
        ' copied into the lists at once.
        Dim fx, fy, fz As Double

        Dim vload
        Dim load_set As femap.LoadSet
        Dim vload_def As femap.LoadDefinition
        Dim vload_mesh As femap.LoadMesh
        Dim vload_geom As femap.LoadGeom
        Dim vload_ntemp As femap.LoadNTemp
        Dim node As femap.Node
        Dim csys As femap.CSys

        ' Holds the first global load's three-component vector for the current definition (a
        ' scalar temperature in case 9). Nothing means no node set has been opened yet, which the
        ' IsArray tests below rely on.
        Dim vload_csys
        Dim set_id As Integer = 0
        Dim vTmp1 As femap.UserData = model.feUserData

        Dim initial_load_set As Integer

        initial_load_set = vTmp1.GetTitle("initial_load_set")
        ' ReadLong fills set_id. A value of 0 skips the whole translation, including the final
        ' message and table.
        vTmp1.ReadLong(set_id)
        load_set = model.feLoadSet
        vload_def = model.feLoadDefinition
        vload_mesh = model.feLoadMesh
        vload_geom = model.feLoadGeom
        vload_ntemp = model.feLoadNTemp
        node = model.feNode
        csys = model.feCSys

        vload = Nothing
        vload_csys = Nothing
        ' IDs and nodeset_array are parallel: entry i pairs a load definition ID with the node-set
        ' number written for it. They are emitted together in the SET-INITCONDITION table at the
        ' end.
        Dim IDs = New ArrayList
        Dim nodeset_array = New ArrayList
        ' True while no node set has been opened for the current definition. Each case sets it
        ' False on its first uniform load and back to True once the definition is done.
        Dim [global] = True

        ' Each kind has one ID list and three component lists, kept parallel so that index i in
        ' all four describes one record. They are filled by both the definition pass and the
        ' expanded pass and written only after both passes finish.
        Dim trans_ID = New ArrayList
        Dim x_fx = New ArrayList
        Dim y_fy = New ArrayList
        Dim z_fz = New ArrayList
        Dim rot_ID = New ArrayList
        Dim rot_x_mx = New ArrayList
        Dim rot_y_my = New ArrayList
        Dim rot_z_mz = New ArrayList
        Dim vel_ID = New ArrayList
        Dim xdot = New ArrayList
        Dim ydot = New ArrayList
        Dim zdot = New ArrayList
        Dim rotvel_ID = New ArrayList
        Dim rotdot_x = New ArrayList
        Dim rotdot_y = New ArrayList
        Dim rotdot_z = New ArrayList
        Dim acc_ID = New ArrayList
        Dim xdotdot = New ArrayList
        Dim ydotdot = New ArrayList
        Dim zdotdot = New ArrayList
        Dim rotacc_ID = New ArrayList
        Dim rotdotdot_x = New ArrayList
        Dim rotdotdot_y = New ArrayList
        Dim rotdotdot_z = New ArrayList

        ' for ntemps
        Dim node_ID_array = New ArrayList
        ' Parallel to node_ID_array. It collects temperatures that differ from a definition's
        ' first temperature as well as every expanded nodal temperature.
        Dim temp_array = New ArrayList

        'only the set whose ID has been specified is translated
        If set_id <> 0 Then
            ' Every load set is visited, but only the one whose ID equals set_id is processed. If
            ' no set matches, nothing is written apart from the final message.
            Do Until load_set.Next = 0
                If load_set.ID = set_id Then
                    ' Each load definition in the matching set is handled on its own. Definition
                    ' types not listed below pass without any message.
                    Do Until load_set.NextLoadDef(vload_def) = 0
                        Select Case vload_def.loadType
                            ' Unsupported types only post an error message to the FEMAP message
                            ' window. Translation of the remaining definitions continues.
                            Case 1 'Force is not supported
                                model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Force is not supported in initial condition " & load_set.ID)
                            Case 2 'Moment is not supported
                                model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Moment is not supported in initial condition " & load_set.ID)
                            Case 3 'displacement
                                Do Until vload_def.NextLoad(vload_mesh) = 0
                                    ' The node is fetched so that its output coordinate system can
                                    ' pick between the direct path and the LoadSkew path.
                                    node.Get(vload_mesh.meshID)
                                    ' A node with a non-global output system always takes the
                                    ' LoadSkew path, whatever system the load itself uses, so it
                                    ' never joins the node set.
                                    If node.outCSys = 0 Then
                                        ' A load counts as uniform only when both the node's
                                        ' output system and the load's own system are global (0)
                                        ' and its vector equals the first such load's vector.
                                        ' Such nodes go into one node set and share a single
                                        ' value. Any other node gets its own record in the
                                        ' per-node lists that are written further down.
                                        If vload_mesh.CSys = 0 AndAlso ([global] = True OrElse SameVector(vload_mesh, vload_csys)) Then
                                            If [global] = True Then
                                                ' The header is written at the first uniform load.
                                                ' Node IDs then stream out under it as the loop
                                                ' runs, while non-uniform loads are only queued, so
                                                ' nothing else is written between this header and
                                                ' the closing block.
                                                w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
                                                w.WriteLine("*")
                                                ' The first global load's vector is kept as the
                                                ' value for the whole node set. Later global loads
                                                ' in this definition with the same vector add only
                                                ' their node IDs.
                                                vload_csys = vload_mesh.vload
                                                [global] = False
                                            End If
                                            ' Each member node ID goes on its own line,
                                            ' right-aligned in 12 characters.
                                            w.WriteLine("{0,12:d}", vload_mesh.meshID)
                                        Else
                                            ' Components are stored as given, which covers global
                                            ' nodes whose load uses a non-global system or whose
                                            ' vector differs from the first one.
                                            trans_ID.Add(vload_mesh.meshID)
                                            x_fx.Add(vload_mesh.x)
                                            y_fy.Add(vload_mesh.y)
                                            z_fz.Add(vload_mesh.z)
                                        End If
                                    Else
                                        ' LoadSkew gets the node, the coordinate-system object and
                                        ' the load. The values it leaves in fx, fy and fz are what
                                        ' get queued.
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        trans_ID.Add(vload_mesh.meshID)
                                        x_fx.Add(fx)
                                        y_fy.Add(fy)
                                        z_fz.Add(fz)
                                    End If
                                Loop
                                ' Reset before the block test, so that the next definition opens
                                ' its own node set.
                                [global] = True
                                ' True only when at least one uniform load opened a node set for
                                ' this definition.
                                If IsArray(vload_csys) = True Then
                                    w.WriteLine("*")
                                    w.WriteLine("INITIAL-CONDITION NAME=" & vload_def.ID)
                                    w.WriteLine("*")
                                    ' Only non-zero components are written. For a stored vector
                                    ' (0, 2.5, 0), only the line 'Y-TRANSLATION' 2.5 appears, and
                                    ' a zero vector yields a block with no value lines.
                                    If vload_csys(0) <> 0 Then w.WriteLine("'X-TRANSLATION' " & vload_csys(0))
                                    If vload_csys(1) <> 0 Then w.WriteLine("'Y-TRANSLATION' " & vload_csys(1))
                                    If vload_csys(2) <> 0 Then w.WriteLine("'Z-TRANSLATION' " & vload_csys(2))

                                    w.WriteLine("*")
                                    ' Because nodeset is ByRef, the caller's counter advances too.
                                    ' Starting from 5, two definitions with node sets are written
                                    ' as sets 5 and 6, and the caller gets back 7.
                                    IDs.Add(vload_def.ID)
                                    nodeset_array.Add(nodeset)
                                    nodeset = nodeset + 1
                                End If
                                ' Cleared so that the next definition's IsArray test starts false
                                ' even if it has no uniform loads.
                                vload_csys = Nothing
                            Case 4 'rotation
                                ' Same grouping as the displacement case. Non-uniform rotations go
                                ' to the rot_ID lists and are later written on the second line of
                                ' each record.
                                Do Until vload_def.NextLoad(vload_mesh) = 0
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        If vload_mesh.CSys = 0 AndAlso ([global] = True OrElse SameVector(vload_mesh, vload_csys)) Then
                                            If [global] = True Then
                                                w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
                                                w.WriteLine("*")
                                                vload_csys = vload_mesh.vload
                                                [global] = False
                                            End If
                                            w.WriteLine("{0,12:d}", vload_mesh.meshID)
                                        Else
                                            rot_ID.Add(vload_mesh.meshID)
                                            rot_x_mx.Add(vload_mesh.x)
                                            rot_y_my.Add(vload_mesh.y)
                                            rot_z_mz.Add(vload_mesh.z)
                                        End If
                                    Else
                                        ' Rotations on nodes with a non-global output system are
                                        ' converted by LoadSkew in the same way as displacements.
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        rot_ID.Add(vload_mesh.meshID)
                                        rot_x_mx.Add(fx)
                                        rot_y_my.Add(fy)
                                        rot_z_mz.Add(fz)
                                    End If
                                Loop
                                [global] = True
                                If IsArray(vload_csys) = True Then
                                    w.WriteLine("*")
                                    w.WriteLine("INITIAL-CONDITION NAME=" & vload_def.ID)
                                    w.WriteLine("*")
                                    ' Rotation blocks use the ROTATION keywords but keep the same
                                    ' rule of writing non-zero components only.
                                    If vload_csys(0) <> 0 Then w.WriteLine("'X-ROTATION' " & vload_csys(0))
                                    If vload_csys(1) <> 0 Then w.WriteLine("'Y-ROTATION' " & vload_csys(1))
                                    If vload_csys(2) <> 0 Then w.WriteLine("'Z-ROTATION' " & vload_csys(2))

                                    w.WriteLine("*")
                                    IDs.Add(vload_def.ID)
                                    nodeset_array.Add(nodeset)
                                    nodeset = nodeset + 1
                                End If
                                vload_csys = Nothing
                            Case 5 'velocity
                                ' Velocities are grouped in the same way. Queued entries end up
                                ' under the INITIAL VELOCITIES header on the first line of each
                                ' record.
                                Do Until vload_def.NextLoad(vload_mesh) = 0
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        If vload_mesh.CSys = 0 AndAlso ([global] = True OrElse SameVector(vload_mesh, vload_csys)) Then
                                            If [global] = True Then
                                                w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
                                                w.WriteLine("*")
                                                vload_csys = vload_mesh.vload
                                                [global] = False
                                            End If
                                            w.WriteLine("{0,12:d}", vload_mesh.meshID)
                                        Else
                                            vel_ID.Add(vload_mesh.meshID)
                                            xdot.Add(vload_mesh.x)
                                            ydot.Add(vload_mesh.y)
                                            zdot.Add(vload_mesh.z)
                                        End If
                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        vel_ID.Add(vload_mesh.meshID)
                                        xdot.Add(fx)
                                        ydot.Add(fy)
                                        zdot.Add(fz)
                                    End If
                                Loop
                                [global] = True
                                If IsArray(vload_csys) = True Then
                                    w.WriteLine("*")
                                    w.WriteLine("INITIAL-CONDITION NAME=" & vload_def.ID)
                                    w.WriteLine("*")
                                    ' Velocity keywords; a zero component is left out of the
                                    ' block.
                                    If vload_csys(0) <> 0 Then w.WriteLine("'X-VELOCITY' " & vload_csys(0))
                                    If vload_csys(1) <> 0 Then w.WriteLine("'Y-VELOCITY' " & vload_csys(1))
                                    If vload_csys(2) <> 0 Then w.WriteLine("'Z-VELOCITY' " & vload_csys(2))

                                    w.WriteLine("*")
                                    IDs.Add(vload_def.ID)
                                    nodeset_array.Add(nodeset)
                                    nodeset = nodeset + 1
                                End If
                                vload_csys = Nothing
                            Case 6 'rotational velocity
                                ' Rotational velocities are grouped in the same way and later
                                ' written on the second line of their records.
                                Do Until vload_def.NextLoad(vload_mesh) = 0
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        If vload_mesh.CSys = 0 AndAlso ([global] = True OrElse SameVector(vload_mesh, vload_csys)) Then
                                            If [global] = True Then
                                                w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
                                                w.WriteLine("*")
                                                vload_csys = vload_mesh.vload
                                                [global] = False
                                            End If
                                            w.WriteLine("{0,12:d}", vload_mesh.meshID)
                                        Else
                                            rotvel_ID.Add(vload_mesh.meshID)
                                            rotdot_x.Add(vload_mesh.x)
                                            rotdot_y.Add(vload_mesh.y)
                                            rotdot_z.Add(vload_mesh.z)
                                        End If
                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        rotvel_ID.Add(vload_mesh.meshID)
                                        rotdot_x.Add(fx)
                                        rotdot_y.Add(fy)
                                        rotdot_z.Add(fz)
                                    End If
                                Loop
                                [global] = True
                                If IsArray(vload_csys) = True Then
                                    w.WriteLine("*")
                                    w.WriteLine("INITIAL-CONDITION NAME=" & vload_def.ID)
                                    w.WriteLine("*")
                                    ' The XROT-, YROT- and ZROT-VELOCITY keywords are used for the
                                    ' single shared rotational velocity of the node set.
                                    If vload_csys(0) <> 0 Then w.WriteLine("'XROT-VELOCITY' " & vload_csys(0))
                                    If vload_csys(1) <> 0 Then w.WriteLine("'YROT-VELOCITY' " & vload_csys(1))
                                    If vload_csys(2) <> 0 Then w.WriteLine("'ZROT-VELOCITY' " & vload_csys(2))

                                    w.WriteLine("*")
                                    IDs.Add(vload_def.ID)
                                    nodeset_array.Add(nodeset)
                                    nodeset = nodeset + 1
                                End If
                                vload_csys = Nothing
                            Case 7 'acceleration
                                ' Accelerations are grouped in the same way and are queued for the
                                ' INITIAL ACCELERATIONS section.
                                Do Until vload_def.NextLoad(vload_mesh) = 0
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        If vload_mesh.CSys = 0 AndAlso ([global] = True OrElse SameVector(vload_mesh, vload_csys)) Then
                                            If [global] = True Then
                                                w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
                                                w.WriteLine("*")
                                                vload_csys = vload_mesh.vload
                                                [global] = False
                                            End If
                                            w.WriteLine("{0,12:d}", vload_mesh.meshID)
                                        Else
                                            acc_ID.Add(vload_mesh.meshID)
                                            xdotdot.Add(vload_mesh.x)
                                            ydotdot.Add(vload_mesh.y)
                                            zdotdot.Add(vload_mesh.z)
                                        End If
                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        acc_ID.Add(vload_mesh.meshID)
                                        xdotdot.Add(fx)
                                        ydotdot.Add(fy)
                                        zdotdot.Add(fz)
                                    End If
                                Loop
                                [global] = True
                                If IsArray(vload_csys) = True Then
                                    w.WriteLine("*")
                                    w.WriteLine("INITIAL-CONDITION NAME=" & vload_def.ID)
                                    w.WriteLine("*")
                                    ' Acceleration keywords; as in the other cases, only non-zero
                                    ' components are written.
                                    If vload_csys(0) <> 0 Then w.WriteLine("'X-ACCELERATION' " & vload_csys(0))
                                    If vload_csys(1) <> 0 Then w.WriteLine("'Y-ACCELERATION' " & vload_csys(1))
                                    If vload_csys(2) <> 0 Then w.WriteLine("'Z-ACCELERATION' " & vload_csys(2))
                                    w.WriteLine("*")
                                    IDs.Add(vload_def.ID)
                                    nodeset_array.Add(nodeset)
                                    nodeset = nodeset + 1
                                End If
                                vload_csys = Nothing
                            Case 8 'rotational acceleration
                                ' Rotational accelerations are grouped in the same way and are
                                ' written on the second line of their records under INITIAL
                                ' ACCELERATIONS.
                                Do Until vload_def.NextLoad(vload_mesh) = 0
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        If vload_mesh.CSys = 0 AndAlso ([global] = True OrElse SameVector(vload_mesh, vload_csys)) Then
                                            If [global] = True Then
                                                w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
                                                w.WriteLine("*")
                                                vload_csys = vload_mesh.vload
                                                [global] = False
                                            End If
                                            w.WriteLine("{0,12:d}", vload_mesh.meshID)
                                        Else
                                            rotacc_ID.Add(vload_mesh.meshID)
                                            rotdotdot_x.Add(vload_mesh.x)
                                            rotdotdot_y.Add(vload_mesh.y)
                                            rotdotdot_z.Add(vload_mesh.z)
                                        End If
                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        rotacc_ID.Add(vload_mesh.meshID)
                                        rotdotdot_x.Add(fx)
                                        rotdotdot_y.Add(fy)
                                        rotdotdot_z.Add(fz)
                                    End If
                                Loop
                                [global] = True
                                If IsArray(vload_csys) = True Then
                                    w.WriteLine("*")
                                    w.WriteLine("INITIAL-CONDITION NAME=" & vload_def.ID)
                                    w.WriteLine("*")
                                    ' Rotational acceleration keywords for the node set's shared
                                    ' vector.
                                    If vload_csys(0) <> 0 Then w.WriteLine("'XROT-ACCELERATION' " & vload_csys(0))
                                    If vload_csys(1) <> 0 Then w.WriteLine("'YROT-ACCELERATION' " & vload_csys(1))
                                    If vload_csys(2) <> 0 Then w.WriteLine("'ZROT-ACCELERATION' " & vload_csys(2))
                                    w.WriteLine("*")
                                    IDs.Add(vload_def.ID)
                                    nodeset_array.Add(nodeset)
                                    nodeset = nodeset + 1
                                End If
                                vload_csys = Nothing
                            Case 9 'temperature
                                ' Nodal temperatures equal to the first one go into the node set,
                                ' with no coordinate-system check, and that temperature stands for
                                ' the whole set. Other temperatures are written node by node.
                                Do Until vload_def.NextLoad(vload_ntemp) = 0
                                    ' The first temperature of the definition opens the node set.
                                    ' Unlike cases 3 to 8, no "*" line follows this header.
                                    If [global] = True Then
                                        w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
                                        ' Here vload_csys holds a single number rather than an
                                        ' array, so the block test further down checks [global]
                                        ' instead of IsArray.
                                        vload_csys = vload_ntemp.temp
                                        [global] = False
                                    ElseIf vload_ntemp.temp <> vload_csys Then
                                        node_ID_array.Add(vload_ntemp.ID)
                                        temp_array.Add(vload_ntemp.temp)
                                        ' Skips the ID line, so queued nodes do not also appear as
                                        ' node-set members.
                                        Continue Do
                                    End If
                                    w.WriteLine("{0,12:d}", vload_ntemp.ID)
                                Loop
                                ' Like cases 3 to 8, this block is written only when a load was
                                ' found, so nodeset advances only for a definition that opened a
                                ' node set.
                                If [global] = False Then
                                    w.WriteLine("*")
                                    w.WriteLine("INITIAL-CONDITION NAME=" & vload_def.ID)
                                    w.WriteLine("*")
                                    ' The first temperature stands for every node listed in this
                                    ' node set.
                                    w.WriteLine("'TEMPERATURE' " & vload_csys)
                                    w.WriteLine("*")
                                    IDs.Add(vload_def.ID)
                                    nodeset_array.Add(nodeset)
                                    nodeset = nodeset + 1
                                End If
                                [global] = True
                                ' Cleared together with [global] so that the next definition
                                ' starts with no node set.
                                vload_csys = Nothing
                        End Select
                    Loop

                    'expands the mesh loads
                    initial_load_set = load_set.Expand

                    ' A fresh LoadMesh object is taken because the previous one served as the
                    ' NextLoad cursor. Its setID is assigned before the Next walk so that the walk
                    ' reads set set_id.
                    vload_mesh = model.feLoadMesh
                    vload_mesh.setID = set_id
                    Do Until vload_mesh.Next = 0
                        ' Records that belong to a load definition and are not flagged expanded
                        ' are skipped, because the definition pass above has already walked the
                        ' definitions' loads.
                        If (vload_mesh.expanded Or vload_mesh.LoadDefinitionID = 0) Then
                            ' Loads here are never grouped into node sets. Every supported one is
                            ' queued per node, and global nodes keep their components as stored
                            ' without a check of the load's own system.
                            Select Case vload_mesh.type
                                Case 1 'Force is not supported
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Force is not supported in initial condition " & load_set.ID)
                                Case 2 'Moment is not supported
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Moment is not supported in initial condition " & load_set.ID)
                                Case 3 'displacement
                                    ' Same split as in the definition pass: the raw components are
                                    ' queued for a global output system, and the LoadSkew results
                                    ' otherwise.
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        trans_ID.Add(vload_mesh.meshID)
                                        x_fx.Add(vload_mesh.x)
                                        y_fy.Add(vload_mesh.y)
                                        z_fz.Add(vload_mesh.z)

                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        trans_ID.Add(vload_mesh.meshID)
                                        x_fx.Add(fx)
                                        y_fy.Add(fy)
                                        z_fz.Add(fz)
                                    End If
                                Case 4 'rotation
                                    ' Expanded rotations join the same rot_ID lists that the
                                    ' definition pass filled.
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        rot_ID.Add(vload_mesh.meshID)
                                        rot_x_mx.Add(vload_mesh.x)
                                        rot_y_my.Add(vload_mesh.y)
                                        rot_z_mz.Add(vload_mesh.z)

                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        rot_ID.Add(vload_mesh.meshID)
                                        rot_x_mx.Add(fx)
                                        rot_y_my.Add(fy)
                                        rot_z_mz.Add(fz)
                                    End If
                                Case 5 'velocity
                                    ' Expanded velocities are appended after any velocities queued
                                    ' by the definition pass.
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        vel_ID.Add(vload_mesh.meshID)
                                        xdot.Add(vload_mesh.x)
                                        ydot.Add(vload_mesh.y)
                                        zdot.Add(vload_mesh.z)

                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        vel_ID.Add(vload_mesh.meshID)
                                        xdot.Add(fx)
                                        ydot.Add(fy)
                                        zdot.Add(fz)
                                    End If
                                Case 6 'rotational velocity
                                    ' Expanded rotational velocities share the rotvel_ID lists
                                    ' with the definition pass.
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        rotvel_ID.Add(vload_mesh.meshID)
                                        rotdot_x.Add(vload_mesh.x)
                                        rotdot_y.Add(vload_mesh.y)
                                        rotdot_z.Add(vload_mesh.z)
                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        rotvel_ID.Add(vload_mesh.meshID)
                                        rotdot_x.Add(fx)
                                        rotdot_y.Add(fy)
                                        rotdot_z.Add(fz)
                                    End If
                                Case 7 'acceleration
                                    ' Expanded accelerations are appended to the acc_ID lists.
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        acc_ID.Add(vload_mesh.meshID)
                                        xdotdot.Add(vload_mesh.x)
                                        ydotdot.Add(vload_mesh.y)
                                        zdotdot.Add(vload_mesh.z)
                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        acc_ID.Add(vload_mesh.meshID)
                                        xdotdot.Add(fx)
                                        ydotdot.Add(fy)
                                        zdotdot.Add(fz)
                                    End If
                                Case 8 'rotational acceleration
                                    ' Expanded rotational accelerations are appended to the
                                    ' rotacc_ID lists.
                                    node.Get(vload_mesh.meshID)
                                    If node.outCSys = 0 Then
                                        rotacc_ID.Add(vload_mesh.meshID)
                                        rotdotdot_x.Add(vload_mesh.x)
                                        rotdotdot_y.Add(vload_mesh.y)
                                        rotdotdot_z.Add(vload_mesh.z)
                                    Else
                                        LoadSkew(node, csys, vload_mesh, fx, fy, fz)
                                        rotacc_ID.Add(vload_mesh.meshID)
                                        rotdotdot_x.Add(fx)
                                        rotdotdot_y.Add(fy)
                                        rotdotdot_z.Add(fz)
                                    End If
                                ' Nothing is done here because nodal temperatures are read through
                                ' LoadNTemp below.
                                Case 9 'temperature
                                Case 10 'heat flux
                                    ' The remaining types only report an error. Types with no Case
                                    ' here pass silently.
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Heat flux is not supported in initial condition " & load_set.ID)
                                Case 11 'heat generation
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Heat generation is not supported in initial condition " & load_set.ID)
                                Case 12 'nonlinear transient force
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Nonlinear transient force is not supported in initial condition " & load_set.ID)
                                ' All ten flow-related type numbers share one message.
                                Case 13, 14, 15, 16, 17, 18, 19, 20, 21, 22
                                    'flow loads not supported
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Fluid type of loads are not supported in initial condition " & load_set.ID)
                                Case 41
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Distributed load is not supported in initial condition " & load_set.ID)
                                Case 42
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure is not supported in initial condition " & load_set.ID)
                                Case 43
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Temperature is not supported in initial condition " & load_set.ID)
                                Case 44
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Heat flux is not supported in initial condition " & load_set.ID)
                                Case 45
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Convection is not supported in initial condition " & load_set.ID)
                                Case 46
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Radiation is not supported in initial condition " & load_set.ID)
                                Case 47
                                    model.feAppMessage(femap.zMessageColor.FCM_ERROR, "Heat generation is not supported in initial condition " & load_set.ID)
                            End Select
                        End If

                    Loop

                    ' A fresh LoadNTemp object is taken for the same reason as the fresh LoadMesh
                    ' above. The same expanded-or-no-definition filter applies, and every matching
                    ' temperature is queued per node.
                    vload_ntemp = model.feLoadNTemp
                    vload_ntemp.setID = set_id

                    Do Until vload_ntemp.Next = 0
                        If (vload_ntemp.expanded Or vload_ntemp.LoadDefinitionID = 0) Then
                            node_ID_array.Add(vload_ntemp.ID)
                            temp_array.Add(vload_ntemp.temp)
                        End If

                    Loop
                    ' Compress runs only after all expanded records have been read.
                    load_set.Compress()

                    ' Written only when the set's body default temperature is switched on, ahead
                    ' of all per-node sections.
                    If load_set.BodyDefTempOn = True Then
                        w.WriteLine("TEMPERATURE-REFERENCE TINIT=" & load_set.BodyDefTemp)
                        w.WriteLine("*")
                    End If
                    ' One header covers both translation and rotation records.
                    If trans_ID.Count <> 0 Or rot_ID.Count <> 0 Then
                        w.WriteLine("INITIAL DISPLACEMENTS")
                        w.WriteLine("*")
                    End If
                    For i = 0 To trans_ID.Count - 1 Step 1
                        ' Each record spans two lines, with the ID in 12 columns and components in
                        ' e12 form. A node 7 with x = 1.5 shows 1.500000000000e+000 right-aligned
                        ' in 24 columns, and the line ends with a comma.
                        w.WriteLine("{0,12:d}{1,24:e12}{2,21:e12}{3,21:e12},", trans_ID(i), x_fx(i), y_fy(i), z_fz(i))
                        ' The first field is 36 wide, which is 12 + 24, so the second line's
                        ' values sit under the first line's values. The string "0.0" ignores the
                        ' e12 format and prints as plain text.
                        w.WriteLine("{0,36:e12}{1,21:e12}{2,21:e12}", "0.0", "0.0", "0.0")
                    Next i
                    For i = 0 To rot_ID.Count - 1 Step 1
                        ' A rotation record carries zeros on the first line and the rotation on
                        ' the second, so a node with both a translation and a rotation gets two
                        ' records.
                        w.WriteLine("{0,12:d}{1,24:e12}{2,21:e12}{3,21:e12},", rot_ID(i), "0.0", "0.0", "0.0")
                        w.WriteLine("{0,36:e12}{1,21:e12}{2,21:e12}", rot_x_mx(i), rot_y_my(i), rot_z_mz(i))
                    Next i
                    ' This header starts with "*" to close the preceding displacement records, and
                    ' it is printed only if either velocity list has entries.
                    If vel_ID.Count <> 0 Or rotvel_ID.Count <> 0 Then
                        w.WriteLine("*")
                        w.WriteLine("INITIAL VELOCITIES")
                        w.WriteLine("*")
                    End If
                    For i = 0 To vel_ID.Count - 1 Step 1
                        w.WriteLine("{0,12:d}{1,24:e12}{2,21:e12}{3,21:e12},", vel_ID(i), xdot(i), ydot(i), zdot(i))
                        w.WriteLine("{0,36:e12}{1,21:e12}{2,21:e12}", "0.0", "0.0", "0.0")
                    Next i
                    For i = 0 To rotvel_ID.Count - 1 Step 1
                        w.WriteLine("{0,12:d}{1,24:e12}{2,21:e12}{3,21:e12},", rotvel_ID(i), "0.0", "0.0", "0.0")
                        w.WriteLine("{0,36:e12}{1,21:e12}{2,21:e12}", rotdot_x(i), rotdot_y(i), rotdot_z(i))
                    Next i
                    ' Printed only when either acceleration list has entries.
                    If acc_ID.Count <> 0 Or rotacc_ID.Count <> 0 Then
                        w.WriteLine("*")
                        w.WriteLine("INITIAL ACCELERATIONS")
                        w.WriteLine("*")
                    End If
                    For i = 0 To acc_ID.Count - 1 Step 1
                        w.WriteLine("{0,12:d}{1,24:e12}{2,21:e12}{3,21:e12},", acc_ID(i), xdotdot(i), ydotdot(i), zdotdot(i))
                        w.WriteLine("{0,36:e12}{1,21:e12}{2,21:e12}", "0.0", "0.0", "0.0")
                    Next i
                    For i = 0 To rotacc_ID.Count - 1 Step 1
                        w.WriteLine("{0,12:d}{1,24:e12}{2,21:e12}{3,21:e12},", rotacc_ID(i), "0.0", "0.0", "0.0")
                        w.WriteLine("{0,36:e12}{1,21:e12}{2,21:e12}", rotdotdot_x(i), rotdotdot_y(i), rotdotdot_z(i))
                    Next i
                    ' Nothing compares as 0 against the count, so the header appears only when at
                    ' least one temperature was queued.
                    If node_ID_array.Count <> Nothing Then
                        w.WriteLine("*")
                        w.WriteLine("INITIAL TEMPERATURES")
                        w.WriteLine("*")
                    End If
                    For i = 0 To node_ID_array.Count - 1 Step 1
                        ' Temperature records take a single line, with the ID in 12 columns and
                        ' the value in e12 form in 21 columns.
                        w.WriteLine("{0,12:d}{1,21:e12}", node_ID_array(i), temp_array(i))
                    Next
                    ' Closes this set's per-node output, even when no section was written.
                    w.WriteLine("*")
                End If
            Loop
            ' Posted whenever set_id is non-zero, even if no load set matched it.
            model.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Initial Condition Set " & set_id & " Translated.")
            If IDs.Count <> 0 Then
                w.WriteLine("SET-INITCONDITION NODE-SET")
                w.WriteLine("*")
                For i = 0 To IDs.Count - 1 Step 1
                    ' Each line pairs a node-set number with its definition ID, for example "5
                    ' 12", in the order the blocks were written.
                    w.WriteLine(nodeset_array(i) & " " & IDs(i))
                Next i
                w.WriteLine("*")
            End If
        End If
    End Sub

    ' True when the load's vector equals first, the first global load's vector of the definition.
    Private Function SameVector(load As femap.LoadMesh, first As Object) As Boolean
        ' This runs only when [global] is False, because the callers' OrElse skips it for the
        ' first uniform load. By then first holds the stored vector, so indexing it is valid. The
        ' components are compared exactly, so a difference in the last digit excludes the node.
        Return load.x = first(0) AndAlso load.y = first(1) AndAlso load.z = first(2)
    End Function
End Module
