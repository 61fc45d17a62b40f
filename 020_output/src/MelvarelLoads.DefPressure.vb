' Writes one load definition's pressure loads to the writer w as an element face set or edge set,
' and gathers corner pressures into caller-supplied lists. Each load's element is fetched, a set
' header is written once, and then either a row of face code, element ID and group from prop_topo
' is written for a uniform pressure, or a row is appended to the ePressure lists for a corner
' pressure. Face codes come from the element topology and face number; for plane strain and
' axisymmetric elements, faces 3 and up also depend on the x component of face 1's normal. After
' the loop it writes the magnitude line and records the load ID, function number and set number in
' the caller's lists, then advances the ByRef set counter.
Partial Module MelvarelLoads
    ''' <summary>
    ''' Untyped parameters are Object and late-bound. prop_topo is indexed by (property row,
    ''' topology value). The ePressure lists are parallel and grow together by one entry per
    ''' corner-pressure row. elfaceset and eledgeset are ByRef so the caller sees the advanced
    ''' counter.
    ''' </summary>
    Public Sub LoadDef_Case42(load_def, load_func_array, prop_topo, prop_id, load_pressure, ByRef elfaceset, ByRef eledgeset, load_pressure_faceset, load_pressure_edgeset, load_pressure_func, ePressure_id, ePressure_group, ePressure_face, ePressure_p1, ePressure_p2, ePressure_p3, ePressure_p4, ePressure_func)
        Dim id As Integer, elem As femap.Elem, load As femap.LoadMesh
        Dim ps As Integer, pe As Integer
        ' Face-code tables for tetra (4 faces), wedge (5) and brick (6) faces, indexed by
        ' FaceNumber - 1. For example, tetra face 1 gives fp(0) = 4, and brick face 3 gives bp(2)
        ' = 2. A face number past the table's end raises IndexOutOfRangeException.
        Dim fp(3) As Integer, wp(4) As Integer, bp(5) As Integer
        Dim pressure As Double, constant As Boolean, uniform_load As Boolean

        ' One LoadMesh and one Elem object are reused for every pass: NextLoad refills load and
        ' Get refills elem.
        load = App.feLoadMesh
        elem = App.feElem

        Dim xnormal
        fp(0) = 4 : fp(1) = 3 : fp(2) = 1 : fp(3) = 2
        wp(0) = -3 : wp(1) = 3 : wp(2) = 2 : wp(3) = -1 : wp(4) = -2
        bp(0) = -3 : bp(1) = 3 : bp(2) = 2 : bp(3) = -1 : bp(4) = -2 : bp(5) = 1
        ' Cleared again at the end of each pass, so every GetFaceNormal call receives an empty
        ' variable.
        xnormal = Nothing
        Dim header_written As Boolean = False

        ' Runs until NextLoad returns False. With no loads, the body never runs and id, pressure
        ' and constant keep their default values.
        Do While load_def.NextLoad(load)
            elem.Get(load.meshID)
            ' The header is written once, on the first loaded element. The same four-type test at
            ' the end picks which counter is recorded and advanced, so the two tests must stay
            ' identical.
            If Not header_written Then
                If elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or elem.type = femap.zElementType.FET_P_PLANE_STRAIN Or elem.type = femap.zElementType.FET_L_AXISYM Or elem.type = femap.zElementType.FET_P_AXISYM Then
                    w.WriteLine("ELEDGESET NAME=" & eledgeset & " OPTION=ELEDGE")
                Else
                    w.WriteLine("ELFACESET NAME=" & elfaceset & " OPTION=ELFACE")
                End If
                header_written = True
            End If
            ' The normal of face 1 is fetched for every load, but only xnormal(0) is read, and
            ' only for 2D element faces 3 and up. If that component is neither exactly 1 nor -1,
            ' no row is written, but pressure is still set.
            elem.GetFaceNormal(1, xnormal)

            If Not load.CornerPressure Then
                ' Both ps and pe get the element's group: the row is the property's position in
                ' prop_id and the column is the topology value. pe keeps this value for the third
                ' column, while most branches overwrite ps with a face code. The 2D branches write
                ' ps itself, which still holds the group.
                ps = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)
                pe = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)
                Select Case elem.topology
                    Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6
                        Select Case load.FaceNumber
                            ' Face 1 is written with code 3 and its pressure is negated; face 2 is
                            ' written with code -3 and keeps its sign. For example, a pressure of
                            ' 10 on face 1 gives a row starting with 3, and pressure becomes -10.
                            Case 1 'OK -Must be swap
                                ps = 3
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ps, load.meshID, pe)
                                pressure = -1 * load.Pressure 'Must be swap
                            Case 2 'OK
                                ps = -3
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ps, load.meshID, pe)
                                pressure = load.Pressure
                            ' On plane strain and axisymmetric elements the written code depends
                            ' on the normal's x sign: here +1 writes 3 and -1 writes 1. Other
                            ' element types get an error message and no row. Face numbers not
                            ' listed fall through silently.
                            Case 3 '3 OK 2D Elem
                                If elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or elem.type = femap.zElementType.FET_P_PLANE_STRAIN Or elem.type = femap.zElementType.FET_L_AXISYM Or elem.type = femap.zElementType.FET_P_AXISYM Then
                                    If xnormal(0) = 1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 3, load.meshID, ps) 'OK
                                    ElseIf xnormal(0) = -1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 1, load.meshID, ps) 'OK
                                    End If
                                    pressure = load.Pressure  'OK
                                Else
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load.FaceNumber & " of element " & elem.ID)
                                End If
                            Case 4 '2D Elem
                                If elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or elem.type = femap.zElementType.FET_P_PLANE_STRAIN Or elem.type = femap.zElementType.FET_L_AXISYM Or elem.type = femap.zElementType.FET_P_AXISYM Then
                                    If xnormal(0) = 1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 1, load.meshID, ps) 'OK
                                    ElseIf xnormal(0) = -1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 3, load.meshID, ps) 'OK
                                    End If
                                    pressure = load.Pressure  'OK
                                Else
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load.FaceNumber & " of element " & elem.ID)
                                End If
                            Case 5
                                If elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or elem.type = femap.zElementType.FET_P_PLANE_STRAIN Or elem.type = femap.zElementType.FET_L_AXISYM Or elem.type = femap.zElementType.FET_P_AXISYM Then
                                    If xnormal(0) = 1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 2, load.meshID, ps) 'OK
                                    ElseIf xnormal(0) = -1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 2, load.meshID, ps) 'OK
                                    End If
                                    pressure = load.Pressure  'OK
                                Else
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load.FaceNumber & " of element " & elem.ID)
                                End If
                        End Select
                    Case femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8
                        Select Case load.FaceNumber
                            Case 1 'OK -Must be swap
                                ps = 3
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ps, load.meshID, pe)
                                pressure = -1 * load.Pressure 'Must be swap
                            Case 2 'OK
                                ps = -3
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ps, load.meshID, pe)
                                pressure = load.Pressure
                            ' Quad faces 3 to 6 follow the same 2D scheme with their own codes.
                            ' For face 3, an x normal of 1 writes 2 and -1 writes -2.
                            Case 3 '2 Ok 2D Elem
                                If elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or elem.type = femap.zElementType.FET_P_PLANE_STRAIN Or elem.type = femap.zElementType.FET_L_AXISYM Or elem.type = femap.zElementType.FET_P_AXISYM Then
                                    If xnormal(0) = 1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 2, load.meshID, ps) 'OK
                                    ElseIf xnormal(0) = -1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", -2, load.meshID, ps) 'OK
                                    End If
                                    pressure = load.Pressure  'OK
                                Else
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load.FaceNumber & " of element " & elem.ID)
                                End If
                            Case 4 '3 OK 2D Elem
                                If elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or elem.type = femap.zElementType.FET_P_PLANE_STRAIN Or elem.type = femap.zElementType.FET_L_AXISYM Or elem.type = femap.zElementType.FET_P_AXISYM Then
                                    If xnormal(0) = 1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", -1, load.meshID, ps) 'OK
                                    ElseIf xnormal(0) = -1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", -1, load.meshID, ps) 'OK
                                    End If
                                    pressure = load.Pressure  'OK
                                Else
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load.FaceNumber & " of element " & elem.ID)
                                End If
                            Case 5 '3 OK 2D Elem
                                If elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or elem.type = femap.zElementType.FET_P_PLANE_STRAIN Or elem.type = femap.zElementType.FET_L_AXISYM Or elem.type = femap.zElementType.FET_P_AXISYM Then
                                    If xnormal(0) = 1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", -2, load.meshID, ps) 'OK
                                    ElseIf xnormal(0) = -1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 2, load.meshID, ps) 'OK
                                    End If
                                    pressure = load.Pressure  'OK
                                Else
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load.FaceNumber & " of element " & elem.ID)
                                End If
                            Case 6 '3 OK 2D Elem
                                If elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or elem.type = femap.zElementType.FET_P_PLANE_STRAIN Or elem.type = femap.zElementType.FET_L_AXISYM Or elem.type = femap.zElementType.FET_P_AXISYM Then
                                    If xnormal(0) = 1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 1, load.meshID, ps) 'OK
                                    ElseIf xnormal(0) = -1 Then
                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", 1, load.meshID, ps) 'OK
                                    End If
                                    pressure = load.Pressure  'OK
                                Else
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load.FaceNumber & " of element " & elem.ID)
                                End If
                        End Select

                    ' Solid faces map straight through the tables. For example, wedge face 4 gives
                    ' wp(3) = -1, which is written with the element ID and group.
                    Case femap.zTopologyType.FTO_TETRA4, femap.zTopologyType.FTO_TETRA10
                        ps = fp(load.FaceNumber - 1)
                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ps, load.meshID, pe)
                        pressure = load.Pressure
                    Case femap.zTopologyType.FTO_WEDGE6, femap.zTopologyType.FTO_WEDGE15
                        ps = wp(load.FaceNumber - 1)
                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ps, load.meshID, pe)
                        pressure = load.Pressure
                    Case femap.zTopologyType.FTO_BRICK8, femap.zTopologyType.FTO_BRICK20
                        ps = bp(load.FaceNumber - 1)
                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ps, load.meshID, pe)
                        pressure = load.Pressure
                End Select

                ' id is overwritten on every pass, so only the last load's function reaches the
                ' lines after the loop; constant stays False once a uniform load is met.
                id = load(0)
                constant = False
                uniform_load = True
            Else
                ' Corner pressures are not written here. They are appended to the ePressure lists,
                ' with the same face codes and group lookup as the uniform branch.
                Select Case elem.topology
                    ' Triangles and quads accept only faces 1 and 2. Both negate all four corner
                    ' values, unlike the uniform branch, where only face 1 negates. For example,
                    ' vload values 1, 2, 3, 4 are stored as -1, -2, -3, -4.
                    Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6, femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8
                        Select Case load.FaceNumber
                            Case 1 ' OK must be swap
                                ePressure_id.Add(load.meshID)
                                ePressure_group.Add(prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                ePressure_face.Add(3)
                                ' Four corner values are always stored, even for three-cornered
                                ' faces.
                                ePressure_p1.Add(-1.0 * load.vload(0))
                                ePressure_p2.Add(-1.0 * load.vload(1))
                                ePressure_p3.Add(-1.0 * load.vload(2))
                                ePressure_p4.Add(-1.0 * load.vload(3))
                            Case 2 'OK must be swap 4 solid
                                ePressure_id.Add(load.meshID)
                                ePressure_group.Add(prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                ePressure_face.Add(-3)
                                ePressure_p1.Add(-1.0 * load.vload(0))
                                ePressure_p2.Add(-1.0 * load.vload(1))
                                ePressure_p3.Add(-1.0 * load.vload(2))
                                ePressure_p4.Add(-1.0 * load.vload(3))
                            ' An unsupported face adds no row to any list, so the count check
                            ' below adds no function entry either.
                            Case Else
                                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on face " & load.FaceNumber & " of element " & elem.ID)
                        End Select
                    Case femap.zTopologyType.FTO_TETRA4, femap.zTopologyType.FTO_TETRA10
                        ePressure_id.Add(load.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                        ePressure_face.Add(fp(load.FaceNumber - 1)) 'OK
                        ePressure_p1.Add(load.vload(0))
                        ePressure_p2.Add(load.vload(1))
                        ePressure_p3.Add(load.vload(2))
                        ePressure_p4.Add(load.vload(3))
                    Case femap.zTopologyType.FTO_WEDGE6, femap.zTopologyType.FTO_WEDGE15
                        ePressure_id.Add(load.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                        ePressure_face.Add(wp(load.FaceNumber - 1)) 'OK
                        ePressure_p1.Add(load.vload(0))
                        ePressure_p2.Add(load.vload(1))
                        ePressure_p3.Add(load.vload(2))
                        ePressure_p4.Add(load.vload(3))
                    Case femap.zTopologyType.FTO_BRICK8, femap.zTopologyType.FTO_BRICK20
                        ePressure_id.Add(load.meshID)
                        ePressure_group.Add(prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                        ePressure_face.Add(bp(load.FaceNumber - 1)) 'OK
                        ePressure_p1.Add(load.vload(0))
                        ePressure_p2.Add(load.vload(1))
                        ePressure_p3.Add(load.vload(2))
                        ePressure_p4.Add(load.vload(3))
                    Case Else
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Pressure load is not supported on the topology of element " & elem.ID)
                End Select
                ' Stores load(0) + 1, the same offset used for load_pressure_func below, for a
                ' load that added a row above. For example, load(0) = 4 stores 5.
                If ePressure_func.Count < ePressure_id.Count Then ePressure_func.Add(load(0) + 1) 'OK
                id = load(0)
                ' uniform_load never goes back to False, so once any uniform load has been seen, a
                ' later corner load keeps constant False.
                constant = Not uniform_load
            End If

            xnormal = Nothing
        Loop

        ' load_func_array gains the function of the last load read, and only when it is positive.
        ' With no loads, id is 0 and nothing is added.
        If id > 0 Then load_func_array.Add(id)
        ' The asterisk lines bracket the optional magnitude line.
        w.WriteLine("*")
        ' One magnitude serves the whole set: the rows carry none, and pressure holds the last
        ' uniform load's value. If every load was a corner pressure, constant is True and no
        ' line is written. With no loads it is False and a magnitude of 0 is written. The &
        ' conversion formats pressure with the current culture.
        If Not constant Then w.WriteLine("LOAD PRESSURE NAME=" & load_def.ID & " MAGNITUD=" & pressure)

        w.WriteLine("*")
        'Create a set of elments belonging to a given load element load _ pressure(1, i)=p value
        load_pressure.Add(load_def.ID)
        load_pressure_func.Add(id + 1)
        ' elem here is the element of the last load read. The set recorded matches the header only
        ' when every load's element falls on the same side of this test.
        If elem.type = femap.zElementType.FET_L_PLANE_STRAIN Or elem.type = femap.zElementType.FET_P_PLANE_STRAIN Or elem.type = femap.zElementType.FET_L_AXISYM Or elem.type = femap.zElementType.FET_P_AXISYM Then
            load_pressure_edgeset.Add(eledgeset)
            ' Records the current number and then advances the caller's counter, so the next
            ' definition gets a new set. For example, eledgeset 7 is recorded and becomes 8.
            eledgeset = eledgeset + 1
        Else
            load_pressure_faceset.Add(elfaceset)
            ' Same step for face sets: the current elfaceset value is recorded, then incremented
            ' for the caller's next definition.
            elfaceset = elfaceset + 1
        End If
    End Sub
End Module
