' Writes one property's plane-strain or axisymmetric 2D elements into a text model as a single
' element group through the module writer w. Element indices are first sorted by topology code
' into four lists, and each list is then written in turn. The Femap face normal decides which
' elements are kept: only those whose normal has a nonzero X component are written, and their node
' order is reversed when that component is negative. The group number EG, the running counters
' elem_id and total_elem, and the prop_topo table are shared with the caller by reference. EG
' advances once per written group, before the material angle step runs.
Imports femap

Partial Module MelvarelElement

    '*****************************************************************
    '*                      2D Element Export                        *
    '* based on MSC Nastran bulk data file of Femap using this card: *
    '* CTRIA3, CQUAD4, CTRIA6 and CQUAD8                             *
    '*****************************************************************

    Public Sub ELEM19_PlaneStrain(ByVal prop, ByVal numElem, ByVal elem_entID, ByVal elem_nodes, ByVal elem_topology, _
                                  ByVal status, ByVal prop_topo, ByVal prop_id, _
                ByRef total_elem, ByRef elem_id, ByRef EG)

        Dim i, j, node_id As Integer
        Dim myElem As femap.Elem
        ' Four index lists, one for each of the topology codes 2, 3, 4 and 5 in that order; each
        ' holds positions into elem_entID, elem_nodes and elem_topology rather than entity IDs.
        Dim QUAD4S, TRI3S, QUAD8S, TRI6S As New ArrayList
        Dim myMatl As femap.Matl
        Dim normal
        Dim header As String
        ' The nodes of 6 node triangles are ordered in order to fit Melvarel's definition
        Dim node_order = {0, 1, 2, 4, 5, 6}
        ' Default value for normal() and element plane of elements
        Dim normal_index As Integer = 1
        normal = Nothing
        header = ""

        ' feElem and feMatl each give one reusable object, and every Get call below overwrites its
        ' contents.
        myElem = main.App.feElem
        myMatl = main.App.feMatl

        ' Property types 19 and 20 give SUBTYPE=STRAIN, and 23 and 24 give AXISYMMETRIC; any other
        ' type leaves header empty, so SUBTYPE= is written with no value.
        If prop.type = 19 Or prop.type = 20 Then
            header = "STRAIN"
        ElseIf prop.type = 23 Or prop.type = 24 Then
            header = "AXISYMMETRIC"
        End If

        QUAD4S.Clear()
        TRI3S.Clear()
        QUAD8S.Clear()
        TRI6S.Clear()

        ' Collect elements for each property orderly for each property 
        For i = 0 To numElem - 1
            If elem_topology(i) = 2 Then '3 Node Plane Triangle
                QUAD4S.Add(i)
            ElseIf elem_topology(i) = 3 Then '6 Node Plane Triangle
                TRI3S.Add(i)
            ElseIf elem_topology(i) = 4 Then '4 Node Plane Quad
                QUAD8S.Add(i)
            ElseIf elem_topology(i) = 5 Then '8 Node Plane Quad
                TRI6S.Add(i)
            End If
        Next

        ' Write the element group when elements were collected
        If QUAD4S.Count <> 0 Or TRI3S.Count <> 0 Or QUAD8S.Count <> 0 Or TRI6S.Count <> 0 Then
            w.WriteLine("* " & prop.title)
            ' formulation and the writer w are module-level values, not parameters, and both
            ' MATERIAL and TMC-MATERIAL take prop.matlID.
            w.WriteLine("EGROUP TWODSOLID NAME=" & EG & " SUBTYPE=" & header & " MATERIAL=" & prop.matlID & " DEGEN=UNUSED" & ",")
            w.WriteLine("       FORMULATION=" & formulation & " TMC-MATERIAL=" & prop.matlID & ",")
            w.WriteLine("       DESCRIPTION='" & prop.title & "'")
            w.WriteLine("*")
            w.WriteLine("ENODES GROUP=" & EG)

            ' Elements with 3 nodes
            If QUAD4S.Count <> 0 Then
                For i = 0 To QUAD4S.Count - 1
                    j = QUAD4S(i)
                    ' Loads element elem_entID(j) into the shared feElem object so GetFaceNormal
                    ' reads that element's face 1 normal into normal, which is then indexed 0 to 2
                    ' as X, Y and Z.
                    myElem.Get(elem_entID(j))
                    myElem.GetFaceNormal(1, normal)
                    If normal(0) <> 0 Then
                        ' The element ID line ends with a comma, and the node line written next
                        ' completes the record.
                        w.WriteLine("{0,12:d},", elem_entID(j))
                        ' With normal_index = 1 this tests normal(0), so nodes are written in a
                        ' node order whose normal points along +X, and reversed when the normal
                        ' points along -X.
                        If normal(normal_index - 1) > 0 Then
                            For node_id = 0 To 2
                                ' elem_nodes stores 20 slots per element, so node k of element
                                ' index j sits at j * 20 + k; for j = 3 and k = 2 that is slot 62.
                                w.Write("{0,12:d}", elem_nodes(j * 20 + node_id))
                            Next
                        ElseIf normal(normal_index - 1) < 0 Then
                            'turn element to use outer normal rhs
                            For node_id = 2 To 0 Step -1
                                w.Write("{0,12:d}", elem_nodes(j * 20 + node_id))
                            Next
                        End If
                        w.WriteLine("")
                    ElseIf normal(1) <> 0 Then
                        ' Elements with a zero X normal are reported and not written, and
                        ' total_elem is decremented once for each of them.
                        main.App.feAppMessage(zMessageColor.FCM_ERROR, "2D element " & elem_entID(j) & " lies in XZ plane which is not supported")
                        total_elem -= 1
                    ElseIf normal(2) <> 0 Then
                        main.App.feAppMessage(zMessageColor.FCM_ERROR, "2D element " & elem_entID(j) & " lies in XY plane which is not supported")
                        total_elem -= 1
                    End If
                    ' Reset so the next element's test reads only the vector returned for that
                    ' element.
                    normal = Nothing
                    ' elem_id counts every processed element, written or rejected; status holds
                    ' the counts at which the progress bar is updated, and a message is posted at
                    ' each multiple of 1000.
                    elem_id += 1
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    If elem_id Mod 1000 = 0 Then main.App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                Next

                ' Column 2 of this property's row in prop_topo records the group number holding
                ' its topology-2 elements; columns 3, 4 and 5 are filled the same way below for
                ' codes 3, 4 and 5.
                prop_topo(prop_id.IndexOf(prop.ID), 2) = EG
            End If

            ' Elements with 6 nodes
            If TRI3S.Count <> 0 Then
                For i = 0 To TRI3S.Count - 1
                    j = TRI3S(i)
                    myElem.Get(elem_entID(j))
                    myElem.GetFaceNormal(1, normal)
                    If normal(0) <> 0 Then
                        w.WriteLine("{0,12:d},", elem_entID(j))
                        ' The nodes are ordered in order to fit Melvarel's definition
                        If normal(normal_index - 1) > 0 Then
                            For node_id = 0 To 5
                                ' node_order maps output positions to storage slots, so slots 0,
                                ' 1, 2, 4, 5, 6 are written and slot 3 is skipped.
                                w.Write("{0,12:d}", elem_nodes(j * 20 + node_order(node_id)))
                            Next
                        ElseIf normal(normal_index - 1) < 0 Then
                            'turn element to use outer normal rhs
                            For node_id = 2 To 0 Step -1
                                w.Write("{0,12:d}", elem_nodes(j * 20 + node_order(node_id)))
                            Next
                            w.Write("{0,12:d}", elem_nodes(j * 20 + node_order(4)))
                            w.Write("{0,12:d}", elem_nodes(j * 20 + node_order(3)))
                            w.Write("{0,12:d}", elem_nodes(j * 20 + node_order(5)))
                        End If
                        w.WriteLine("")
                    ElseIf normal(1) <> 0 Then
                        main.App.feAppMessage(zMessageColor.FCM_ERROR, "2D element " & elem_entID(j) & " lies in XZ plane which is not supported")
                        total_elem -= 1
                    ElseIf normal(2) <> 0 Then
                        main.App.feAppMessage(zMessageColor.FCM_ERROR, "2D element " & elem_entID(j) & " lies in XY plane which is not supported")
                        total_elem -= 1
                    End If
                    normal = Nothing
                    elem_id += 1
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    If elem_id Mod 1000 = 0 Then main.App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                Next
                prop_topo(prop_id.IndexOf(prop.ID), 3) = EG
            End If

            ' Elements with 4 nodes
            If QUAD8S.Count <> 0 Then
                For i = 0 To QUAD8S.Count - 1
                    j = QUAD8S(i)
                    myElem.Get(elem_entID(j))
                    myElem.GetFaceNormal(1, normal)
                    If normal(0) <> 0 Then
                        w.WriteLine("{0,12:d},", elem_entID(j))
                        If normal(normal_index - 1) > 0 Then
                            ' Four slots, 0 to 3, are written on one line.
                            For node_id = 0 To 3
                                w.Write("{0,12:d}", elem_nodes(j * 20 + node_id))
                            Next
                        ElseIf normal(normal_index - 1) < 0 Then
                            ' Reversed order writes slots 3, 2, 1, 0.
                            For node_id = 3 To 0 Step -1
                                w.Write("{0,12:d}", elem_nodes(j * 20 + node_id))
                            Next
                        End If
                        w.WriteLine("")
                    ElseIf normal(1) <> 0 Then
                        main.App.feAppMessage(zMessageColor.FCM_ERROR, "2D element " & elem_entID(j) & " lies in XZ plane which is not supported")
                        total_elem -= 1
                    ElseIf normal(2) <> 0 Then
                        main.App.feAppMessage(zMessageColor.FCM_ERROR, "2D element " & elem_entID(j) & " lies in XY plane which is not supported")
                        total_elem -= 1
                    End If
                    normal = Nothing
                    elem_id += 1
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    If elem_id Mod 1000 = 0 Then main.App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                Next

                prop_topo(prop_id.IndexOf(prop.ID), 4) = EG
            End If

            ' Elements with 8 nodes
            If TRI6S.Count <> 0 Then
                For i = 0 To TRI6S.Count - 1
                    j = TRI6S(i)
                    myElem.Get(elem_entID(j))
                    myElem.GetFaceNormal(1, normal)
                    If normal(0) <> 0 Then
                        w.WriteLine("{0,12:d},", elem_entID(j))
                        If normal(normal_index - 1) > 0 Then
                            ' Eight-node records are split over two lines: slots 0 to 3, a
                            ' trailing comma with a line break, then slots 4 to 7.
                            For node_id = 0 To 3
                                w.Write("{0,12:d}", elem_nodes(j * 20 + node_id))
                            Next
                            w.WriteLine(",")
                            For node_id = 4 To 7
                                w.Write("{0,12:d}", elem_nodes(j * 20 + node_id))
                            Next
                        ElseIf normal(normal_index - 1) < 0 Then
                            ' Reversed output is corners 3, 2, 1, 0, then slots 6, 5, 4, 7 on the
                            ' second line, which reverses its first three entries and keeps the
                            ' last one in place.
                            For node_id = 3 To 0 Step -1
                                w.Write("{0,12:d}", elem_nodes(j * 20 + node_id))
                            Next
                            w.WriteLine(",")
                            w.Write("{0,12:d}", elem_nodes(j * 20 + 6))
                            w.Write("{0,12:d}", elem_nodes(j * 20 + 5))
                            w.Write("{0,12:d}", elem_nodes(j * 20 + 4))
                            w.Write("{0,12:d}", elem_nodes(j * 20 + 7))
                        End If
                        w.WriteLine("")
                    ElseIf normal(1) <> 0 Then
                        main.App.feAppMessage(zMessageColor.FCM_ERROR, "2D element " & elem_entID(j) & " lies in XZ plane which is not supported")
                        total_elem -= 1
                    ElseIf normal(2) <> 0 Then
                        main.App.feAppMessage(zMessageColor.FCM_ERROR, "2D element " & elem_entID(j) & " lies in XY plane which is not supported")
                        total_elem -= 1
                    End If
                    normal = Nothing
                    elem_id += 1
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    If elem_id Mod 1000 = 0 Then main.App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                Next
                prop_topo(prop_id.IndexOf(prop.ID), 5) = EG
            End If

            ' A lone asterisk closes the group, and EG is incremented so the next group the caller
            ' writes gets a new number.
            w.WriteLine("*")
            EG += 1
        End If


        ' Find the xy material plane angle 
        myMatl.Get(prop.matlID)
        ' Material types 1 to 4 trigger material_angle_2D over all element IDs of this property;
        ' it receives EG after any increment above and runs even when no group was written.
        If myMatl.type >= 1 And myMatl.type <= 4 Then material_angle_2D(elem_entID, numElem, EG)

    End Sub

End Module
