' Converts one FEMAP face pressure load into a new entry in each of several caller-owned, parallel
' lists, which the caller passes in untyped. The element named by the load is fetched first, and
' its topology, element type and FEMAP face number select a face code and a load type. Shell and
' planar elements go through explicit per-face branches, and solid elements use fixed lookup
' tables. The corner pressures and the function reference are added last. A rejected face or
' topology exits before anything is appended, so it leaves every list unchanged.
Imports femap
Partial Module MelvarelLoads
    ''' <summary>
    ''' All parameters are late bound. The ePressure_* lists and load_func_array are filled in
    ''' place, and each successful call adds one entry per list. There is one exception:
    ''' ePressure_face and ePressure_load_type are only filled where a branch below adds to them.
    ''' load_mesh must expose meshID, FaceNumber, CornerPressure, load and Function.
    ''' </summary>
    Public Sub LoadMesh_Case42(ByVal load_mesh, ByVal load_func_array, ByVal prop_topo, ByVal prop_id, ByVal ePressure_id, ByVal ePressure_group, ByVal ePressure_face, ByVal ePressure_load_type, ByVal ePressure_p1, ByVal ePressure_p2, ByVal ePressure_p3, ByVal ePressure_p4, ByVal ePressure_func)

        Dim app_elem As femap.Elem

        ' A fresh Elem object from the shared App session, used only to read the one element this
        ' load sits on.
        app_elem = App.feElem

        ' Face tables for solids, indexed by FEMAP face number minus one. Their lengths of 4, 5
        ' and 6 match the face counts of tetra, wedge and brick elements.
        Dim order_2_face As Integer() = {4, 3, 1, 2}
        Dim order_3_face As Integer() = {-3, 3, 2, -1, -2}
        Dim order_4_face As Integer() = {-3, 3, 2, -1, -2, 1}

        Dim face_normal As Object
        face_normal = Nothing

        ' Loads the element whose ID equals the load's meshID. Topology, type, propID and the face
        ' normal below all come from this call, so it must come first.
        app_elem.Get(load_mesh.meshID)

        ' Only the first face's normal is read, once per call. Only edge faces of plane-strain and
        ' axisymmetric elements use it. The sign of its x component picks
        ' between two solver face numbers for triangle faces 3 and 4 and quad faces 3 and 5. For
        ' other edge faces both branches give the same number.
        app_elem.GetFaceNormal(1, face_normal)

        Select Case app_elem.topology
            Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6
                ' For triangles, faces 1 and 2 are accepted for every element type and get the
                ' fixed solver faces -3 and 3. Load type 0 goes to membranes and plates, and 3
                ' goes to plane-strain and axisymmetric elements. Any other element type gets no
                ' load-type entry.
                Select Case load_mesh.FaceNumber
                    Case 1
                        ePressure_id.Add(load_mesh.meshID)
                        ' prop_topo is indexed by the property's position in prop_id and by the
                        ' topology value. The element's propID must therefore be present in
                        ' prop_id, since IndexOf returns -1 otherwise.
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))
                        ePressure_face.Add(-3)

                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                            Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            ePressure_load_type.add(0)
                        End If

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                        Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then
                            ePressure_load_type.add(3)
                        End If

                    Case 2
                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))
                        ePressure_face.Add(3)

                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                          Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            ePressure_load_type.add(0)
                        End If

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                        Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then
                            ePressure_load_type.add(3)
                        End If

                    Case 3
                        ' Faces 3 to 5 are edge faces. The membrane/plate check runs before any
                        ' Add, so an early exit here leaves all lists untouched.
                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                             Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            ' Membrane and plate elements reject edge faces. Leaving here means
                            ' this face gets no ID, group, face number, load type, pressures or
                            ' function.
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load_mesh.FaceNumber & " of element " & app_elem.ID)
                            Exit Sub
                        End If

                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                            Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then
                            ' Plane-strain and axisymmetric edge faces always get load type 2. A
                            ' face number is always added, chosen by the sign of the normal's x
                            ' component.
                            If face_normal(0) > 0 Then
                                ePressure_face.Add(3)
                            Else
                                ePressure_face.Add(1)
                            End If

                            ePressure_load_type.add(2)
                        End If

                    Case 4
                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                           Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load_mesh.FaceNumber & " of element " & app_elem.ID)
                            Exit Sub
                        End If

                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                            Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then
                            ' Triangle face 4 uses the reverse of face 3's choice: a positive x
                            ' gives 1 and a non-positive x gives 3.
                            If face_normal(0) > 0 Then
                                ePressure_face.Add(1)
                            Else
                                ePressure_face.Add(3)
                            End If

                            ePressure_load_type.add(2)
                        End If

                    Case 5
                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                         Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load_mesh.FaceNumber & " of element " & app_elem.ID)
                            Exit Sub
                        End If

                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                            Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then
                            If face_normal(0) > 0 Then
                                ePressure_face.Add(2)
                            Else
                                ePressure_face.Add(2)
                            End If

                            ePressure_load_type.add(2)
                        End If

                End Select

            Case femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8
                ' Quads follow the same scheme as triangles. Faces 1 and 2 map to -3 and 3 with
                ' load type 0 or 3, and faces 3 to 6 are edge faces that membranes and plates
                ' reject.
                Select Case load_mesh.FaceNumber
                    Case 1
                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))
                        ePressure_face.Add(-3)

                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                          Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            ePressure_load_type.add(0)
                        End If

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                        Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then
                            ePressure_load_type.add(3)
                        End If
                    Case 2
                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))
                        ePressure_face.Add(3)

                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                            Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            ePressure_load_type.add(0)
                        End If

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                          Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then
                            ePressure_load_type.add(3)
                        End If

                    Case 3
                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                                Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load_mesh.FaceNumber & " of element " & app_elem.ID)
                            Exit Sub
                        End If

                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                            Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then

                            ' The sign of the normal's x component decides the sign of the face
                            ' code. Example: x = 0.5 gives 2, while x = -0.5 or x = 0 gives -2.
                            If face_normal(0) > 0 Then
                                ePressure_face.Add(2)
                            Else
                                ePressure_face.Add(-2)
                            End If

                            ePressure_load_type.add(2)
                        End If

                    Case 4
                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                        Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load_mesh.FaceNumber & " of element " & app_elem.ID)
                            Exit Sub
                        End If

                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                            Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then

                            ' Quad face 4 maps to -1 whatever the normal's direction.
                            If face_normal(0) > 0 Then
                                ePressure_face.Add(-1)
                            Else
                                ePressure_face.Add(-1)
                            End If

                            ePressure_load_type.add(2)
                        End If

                    Case 5
                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                        Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load_mesh.FaceNumber & " of element " & app_elem.ID)
                            Exit Sub
                        End If

                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                            Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then
                            ' Quad face 5 is the mirror of face 3: a positive x gives -2 and a
                            ' non-positive x gives 2.
                            If face_normal(0) > 0 Then
                                ePressure_face.Add(-2)
                            Else
                                ePressure_face.Add(2)
                            End If

                            ePressure_load_type.add(2)
                        End If

                    Case 6
                        If app_elem.type = femap.zElementType.FET_L_MEMBRANE Or app_elem.type = femap.zElementType.FET_P_MEMBRANE _
                        Or app_elem.type = femap.zElementType.FET_L_PLATE Or app_elem.type = femap.zElementType.FET_P_PLATE Then
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load_mesh.FaceNumber & " of element " & app_elem.ID)
                            Exit Sub
                        End If

                        ePressure_id.Add(load_mesh.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))

                        If app_elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or app_elem.type = femap.zElementType.FET_P_PLANE_STRAIN _
                            Or app_elem.type = femap.zElementType.FET_L_AXISYM Or app_elem.type = femap.zElementType.FET_P_AXISYM Then
                            If face_normal(0) > 0 Then
                                ' Quad face 6 maps to 1 on both branches.
                                ePressure_face.Add(1)
                            Else
                                ePressure_face.Add(1)
                            End If

                            ePressure_load_type.add(2)
                        End If
                End Select

            ' Solids need no normal and no per-type check. The face code comes straight from a
            ' table, and these branches add no load-type entry.
            Case femap.zTopologyType.FTO_TETRA4, femap.zTopologyType.FTO_TETRA10
                ePressure_id.Add(load_mesh.meshID)
                ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))
                ' Example: tetra face 1 reads order_2_face(0) and gives 4, and face 3 reads
                ' order_2_face(2) and gives 1. FaceNumber must lie from 1 to 4 to stay inside the
                ' table.
                ePressure_face.Add(order_2_face((load_mesh.FaceNumber) - 1))

            Case femap.zTopologyType.FTO_WEDGE6, femap.zTopologyType.FTO_WEDGE15
                ePressure_id.Add(load_mesh.meshID)
                ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))
                ' Example: wedge face 4 reads order_3_face(3) and gives -1, and face 1 gives -3.
                ' Valid face numbers are 1 to 5.
                ePressure_face.Add(order_3_face((load_mesh.FaceNumber) - 1))

            Case femap.zTopologyType.FTO_BRICK8, femap.zTopologyType.FTO_BRICK20
                ePressure_id.Add(load_mesh.meshID)
                ePressure_group.Add(prop_topo(prop_id.IndexOf(app_elem.propID), app_elem.topology))
                ' Example: brick face 6 reads order_4_face(5) and gives 1, and face 3 gives 2.
                ' Valid face numbers are 1 to 6.
                ePressure_face.Add(order_4_face((load_mesh.FaceNumber) - 1))

            Case Else
                ' An unsupported topology is reported and the sub is left. The corner
                ' pressures and function below are not appended for this face.
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on the topology of element " & app_elem.ID)
                Exit Sub

        End Select

        ' The pressure columns are filled only when a branch above accepted the face. Without
        ' corner pressures, the single value load(0) is copied to all four corners. For example,
        ' load(0) = 10 gives p1 = p2 = p3 = p4 = 10.
        If load_mesh.CornerPressure = False Then
            ePressure_p1.Add(load_mesh.load(0))
            ePressure_p2.Add(load_mesh.load(0))
            ePressure_p3.Add(load_mesh.load(0))
            ePressure_p4.Add(load_mesh.load(0))
        Else
            ' With corner pressures, load(0) to load(3) go to p1 to p4 in order. load must then
            ' hold at least four values.
            ePressure_p1.Add(load_mesh.load(0))
            ePressure_p2.Add(load_mesh.load(1))
            ePressure_p3.Add(load_mesh.load(2))
            ePressure_p4.Add(load_mesh.load(3))
        End If


        ' The stored function reference is one more than FEMAP's value. For example, Function(0) =
        ' 5 is stored as 6, and Function(0) = 0 is stored as 1.
        ePressure_func.Add(load_mesh.[Function](0) + 1)

        ' Only positive function IDs are collected for the caller, so 5 is added here but 0 is
        ' not. The same ID can be added once per face that uses it.
        If load_mesh.[Function](0) > 0 Then
            load_func_array.Add(load_mesh.[Function](0))
        End If
    End Sub

End Module
