' Checks function definitions for temperature- or time-dependent loads and writes load locations
' as fixed-width text to the shared writer w, using the FEMAP objects held by App. Mesh-based
' loads become element-face or element-set rows, and geometry-based loads are expanded into the
' nodes or elements attached to a point, curve or surface. Element rows get their topology code
' from prop_topo, a table indexed by the element's position in prop_id and by its topology value.
' So every property used by a loaded element must be listed in prop_id; otherwise IndexOf returns
' -1 and the table lookup throws.
Imports femap

Partial Module MelvarelLoads

    ''' <summary>
    ''' Accepts only function types 2 and 19 with at least two data points. The two checks are
    ''' independent, so both messages can be raised in one call. func_error is only ever set to
    ''' True, never cleared, so the caller must reset it before the first check.
    ''' </summary>
    Public Sub function_check1(ByVal load_def_ID, ByVal func_ID, ByVal func_type, ByVal listcount, ByVal s, ByRef func_error)
        If func_type <> 2 And func_type <> 19 Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "Type of function " & func_ID & " in Load Definition " & load_def_ID & " is not supported. " & "You must select a type 2 (vs. Temperature) or type 19 (vs. Temp (TABLEM1 Linear,Linear)) function.")
            func_error = True
        End If
        If listcount <= 1 Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "At lease 2 data points are required to define a temperature dependent curve for " & s & ".")
            func_error = True

        End If
    End Sub

    ''' <summary>
    ''' Works like function_check1 but also accepts type 1 functions, and its message mentions time
    ''' as well as temperature.
    ''' </summary>
    Public Sub function_check2(ByVal load_def_ID, ByVal func_ID, ByVal func_type, ByVal listcount, ByVal s, ByRef func_error)
        If func_type <> 1 And func_type <> 2 And func_type <> 19 Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "Type of function " & func_ID & " in Load Definition " & load_def_ID & " is not supported. " & "You must select a type 1 (vs. Time) or type 2 (vs. Temperature) or type 19 (vs. Temp (TABLEM1 Linear,Linear)) function.")
            func_error = True
        End If
        If listcount <= 1 Then
            App.feAppMessage(zMessageColor.FCM_ERROR, "At lease 2 data points are required to define a time or temperature dependent curve for " & s & ".")
            func_error = True

        End If
    End Sub
    ''' <summary>
    ''' Writes one row for a loaded element face: the mapped face code, the element ID and the
    ''' topology code e, each right-aligned in 12 columns. FaceNumber is 1-based and used as an
    ''' index into the lookup array for the element's topology.
    ''' </summary>
    Public Sub LoadMesh_edge_faceset(ByVal model_type, ByVal load_mesh, ByVal prop_topo, ByVal prop_id, load_type)
        With App.feElem
            Dim face As Integer
            Dim e As Integer

            Dim vector = Nothing
            ' These arrays are built fresh on each call, so the remapping below never carries over
            ' to the next element.
            Dim tri_face As Integer() = {-3, 3, 2, -1, -2}
            Dim qua_face_qu As Integer() = {-3, 3, 2, -1, -2, 1}
            Dim tet_face As Integer() = {4, 3, 1, 2}
            Dim wedge_face As Integer() = {-3, 3, 2, -1, -2}
            Dim brick_face_qu As Integer() = {-3, 3, 2, -1, -2, 1}

            .Get(load_mesh.meshID)

            e = prop_topo(prop_id.IndexOf(.propID), .topology)

            ' Only the x component of face 1's normal is read, to choose the remapping below.
            .GetFaceNormal(1, vector)
            'Tri_faces
            Select Case .Prop.type

                ' For these property types the entries for faces 3 to 5 are remapped. With
                ' vector(0) = -1, face 3 gives 1 instead of the default 2; otherwise it gives 3.
                ' Quad entries change only in the -1 branch, where face 3 becomes -2 and face 5
                ' becomes 2.
                Case 19, 20, 23, 24


                    If vector(0) = -1 Then
                        tri_face(2) = 1
                        tri_face(3) = 3
                        tri_face(4) = 2
                        qua_face_qu(2) = -2
                        qua_face_qu(4) = 2
                    Else
                        tri_face(2) = 3
                        tri_face(3) = 1
                        tri_face(4) = 2
                    End If


            End Select

            Select Case .topology

                Case zTopologyType.FTO_TRIA3, zTopologyType.FTO_TRIA6
                    Dim x = load_mesh.FaceNumber

                    ' Faces 1 and 2 are refused when model_type is 1: an error is shown and no row
                    ' is written. For other model types they are looked up like the remaining
                    ' faces. Any face number above 5 writes nothing.
                    If x = 1 Or x = 2 Then

                        If model_type = 1 Then

                            App.feAppMessage(zMessageColor.FCM_ERROR, load_type & " cannot be applied on face " _
                                             & load_mesh.FaceNumber & " of 2D element " _
                                             & .ID)
                        Else

                            ' Example: a tria with default arrays and FaceNumber 1 gives
                            ' tri_face(0) = -3.
                            face = tri_face(load_mesh.FaceNumber - 1)
                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", face, load_mesh.meshID, e)
                        End If

                    ElseIf x = 3 Or x = 4 Or x = 5 Then

                        face = tri_face(load_mesh.FaceNumber - 1)
                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", face, load_mesh.meshID, e)

                    End If

                Case zTopologyType.FTO_QUAD4, zTopologyType.FTO_QUAD8
                    Dim x = load_mesh.FaceNumber

                    ' Same rule as for triangles, but quads accept faces up to 6, where face 6
                    ' maps to 1.
                    If x = 1 Or x = 2 Then

                        If model_type = 1 Then

                            App.feAppMessage(zMessageColor.FCM_ERROR, load_type & " cannot be applied on face " _
                                             & load_mesh.FaceNumber & " of 2D element " _
                                             & .ID)
                        Else

                            face = qua_face_qu(load_mesh.FaceNumber - 1)
                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", face, load_mesh.meshID, e)
                        End If

                    ElseIf x = 3 Or x = 4 Or x = 5 Or x = 6 Then

                        face = qua_face_qu(load_mesh.FaceNumber - 1)
                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", face, load_mesh.meshID, e)

                    End If

                ' Solid elements take no model_type check and no range check, so FaceNumber must
                ' fit the array: four faces for tetra, five for wedge and six for brick.
                Case zTopologyType.FTO_TETRA4, zTopologyType.FTO_TETRA10

                    face = tet_face(load_mesh.FaceNumber - 1)
                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", face, load_mesh.meshID, e)


                Case zTopologyType.FTO_WEDGE6, zTopologyType.FTO_WEDGE15

                    face = wedge_face(load_mesh.FaceNumber - 1)
                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", face, load_mesh.meshID, e)
                Case zTopologyType.FTO_BRICK8, zTopologyType.FTO_BRICK20

                    face = brick_face_qu(load_mesh.FaceNumber - 1)
                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", face, load_mesh.meshID, e)

            End Select
        End With

    End Sub


    ''' <summary>
    ''' Writes the element ID and its topology code from prop_topo, right-aligned in two 12-column
    ''' fields.
    ''' </summary>
    Public Sub LoadMesh_elemset(ByVal load_mesh, ByVal prop_topo, ByVal prop_id)
        With App.feElem
            Dim ftopo As Integer

            .Get(load_mesh.meshID)
            ftopo = prop_topo(prop_id.IndexOf(.propID), .topology)

            w.WriteLine("{0,12:d}{1,12:d}", .ID, ftopo)
        End With

    End Sub

    ''' <summary>
    ''' Writes the point's nodes one per line. If either FEMAP call does not return FE_OK, nothing
    ''' is written and no message is shown.
    ''' </summary>
    Public Sub point_nodeset(ByVal load_geom)
        With App.fePoint
            Dim v_ret As Integer
            Dim nodeID = Nothing
            Dim nodecount As Integer
            Dim i As Integer

            v_ret = .Get(load_geom.geomID)

            If v_ret = zReturnCode.FE_OK Then

                v_ret = .Nodes(nodecount, nodeID)

                If v_ret = zReturnCode.FE_OK Then

                    For i = 0 To nodecount - 1 Step 1
                        w.WriteLine("{0,12:d}", nodeID(i))
                    Next i

                End If
                ' Releases the array filled by Nodes once the rows are written.
                nodeID = Nothing
            End If
        End With


    End Sub

    ''' <summary>
    ''' Same pattern as point_nodeset, collecting the curve's nodes through Nodes with both flags
    ''' set to True.
    ''' </summary>
    Public Sub curve_nodeset(ByVal load_geom)
        With App.feCurve
            Dim v_ret As Integer
            Dim nodeID = Nothing
            Dim nodecount As Integer
            Dim i As Integer

            v_ret = .Get(load_geom.geomID)

            If v_ret = zReturnCode.FE_OK Then

                v_ret = .Nodes(True, True, nodecount, nodeID)

                If v_ret = zReturnCode.FE_OK Then

                    For i = 0 To nodecount - 1 Step 1
                        w.WriteLine("{0,12:d}", nodeID(i))
                    Next i

                End If
                nodeID = Nothing
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same pattern as curve_nodeset, applied to a surface.
    ''' </summary>
    Public Sub surface_nodeset(ByVal load_geom)
        With App.feSurface
            Dim v_ret As Integer
            Dim nodeID = Nothing
            Dim nodecount As Integer
            Dim i As Integer

            v_ret = .Get(load_geom.geomID)

            If v_ret = zReturnCode.FE_OK Then

                v_ret = .Nodes(True, True, nodecount, nodeID)

                If v_ret = zReturnCode.FE_OK Then

                    For i = 0 To nodecount - 1 Step 1
                        w.WriteLine("{0,12:d}", nodeID(i))
                    Next i

                End If
                nodeID = Nothing
            End If
        End With


    End Sub

    ''' <summary>
    ''' Writes an element-ID and topology-code row for each element returned by ElementsWithFaces
    ''' for the curve. Rows are written only when both that call and Nodes return FE_OK.
    ''' </summary>
    Public Sub curve_elemset(ByVal load_geom, ByVal prop_topo, ByVal prop_id)
        Dim elem As femap.Elem = App.feElem
        Dim curve As femap.Curve = App.feCurve
        Dim v_ret As Integer
        Dim nodeID = Nothing
        Dim elemID = Nothing
        Dim elemcount As Integer
        Dim nodecount As Integer
        Dim i As Integer
        Dim ftopo As Integer
        v_ret = curve.Get(load_geom.geomID)
        If v_ret = zReturnCode.FE_OK Then

            Dim v_ret2 = curve.ElementsWithFaces(elemcount, elemID)
            Dim v_ret3 = curve.Nodes(True, True, nodecount, nodeID)

            If v_ret2 = zReturnCode.FE_OK And v_ret3 = zReturnCode.FE_OK Then

                For i = 0 To elemcount - 1 Step 1

                    elem.Get(elemID(i))
                    ' Reuses the single App.feElem object, so each Get overwrites the element
                    ' loaded in the previous pass.
                    ftopo = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)

                    w.WriteLine("{0,12:d}{1,12:d}", elem.ID, ftopo)

                Next i

            End If

            elemID = Nothing
            nodeID = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Writes an element-ID and topology-code row for each entry returned by ElementFaces for the
    ''' surface. The face data returned in edge is not written.
    ''' </summary>
    Public Sub surface_elemset(ByVal load_geom, ByVal prop_topo, ByVal prop_id)
        Dim elem As femap.Elem = App.feElem
        Dim surface As femap.Surface = App.feSurface
        Dim v_ret As Integer
        Dim elemID = Nothing
        Dim edge = Nothing
        Dim elemcount As Integer
        Dim i As Integer
        Dim ftopo As Integer

        v_ret = surface.Get(load_geom.geomID)
        If v_ret = zReturnCode.FE_OK Then

            v_ret = surface.ElementFaces(True, True, False, elemcount, elemID, edge)

            If v_ret = zReturnCode.FE_OK Then

                For i = 0 To elemcount - 1 Step 1

                    elem.Get(elemID(i))
                    ftopo = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)

                    w.WriteLine("{0,12:d}{1,12:d}", elem.ID, ftopo)

                Next i

            End If

            elemID = Nothing
            edge = Nothing
        End If

    End Sub


End Module
