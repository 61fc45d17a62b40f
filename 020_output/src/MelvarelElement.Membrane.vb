' Writes the membrane elements of one property to the output stream `w` as one element group. It
' first sorts element indices by topology code into four lists, skipping any element whose entity
' ID is in `rigid_contact`. It then writes a group header and one node block per element, and
' stores the group number in `prop_topo`. When the material type is 1 to 4, it also writes
' per-element material data. `elem_id` counts written elements across calls, and `EG` is advanced
' for the next group; both are ByRef, so the caller sees the new values.
Imports femap

Partial Module MelvarelElement
    '  Membrane
    '  CTRIA3, CTRIA6 membrane triangular element
    '  CQUAD4, CQUAD8 membrane quadrilateral element

    Public Sub ELEM13_Membrane(prop, numElem, elem_entID, elem_nodes, elem_topology, rigid_contact, status, prop_topo, _
                               prop_id, ByRef elem_id, ByRef EG)

        Dim t1 As New ArrayList
        Dim t2 As New ArrayList
        Dim t5 As New ArrayList
        Dim t6 As New ArrayList
        Dim i, j, m As Integer
        Dim elem As femap.Elem
        Dim matl As femap.Matl
        ' Maps output positions to slots in an element's 20-wide block of `elem_nodes`, skipping
        ' slot 3. For j=2, the topology-3 branch reads `elem_nodes` 40, 41, 42, 44, 45 and 46.
        Dim nodesOrder() As Integer = {0, 1, 2, 4, 5, 6}

        elem = App.feElem
        matl = App.feMatl

        t1.Clear()
        t2.Clear()
        t5.Clear()
        t6.Clear()

        ' Topology code 2 goes to `t1`, 3 to `t2`, 4 to `t5` and 5 to `t6`. Any other code is
        ' dropped silently.
        For i = 0 To numElem - 1
            If rigid_contact.Contains(elem_entID(i)) = False Then
                If elem_topology(i) = 2 Then
                    t1.Add(i)
                ElseIf elem_topology(i) = 3 Then
                    t2.Add(i)
                ElseIf elem_topology(i) = 4 Then
                    t5.Add(i)
                ElseIf elem_topology(i) = 5 Then
                    t6.Add(i)
                End If
            End If
        Next i

        ' The header is written only when at least one list has elements; otherwise nothing is
        ' written here and `EG` stays unchanged.
        If Not t1.Count = 0 Or Not t2.Count = 0 Or Not t5.Count = 0 Or Not t6.Count = 0 Then
            w.WriteLine("* " & prop.title)
            w.WriteLine("EGROUP SHELL NAME=" & EG & " MATERIAL=" & prop.matlID & " THICKNES=" & prop.pval(0) & " TINT=" & tint & " TINT-TYPE=" & tint_type & " TMC-MATERIAL=" & prop.matlID & ",")
            w.WriteLine("       DESCRIPT='" & prop.title & "'")
            w.WriteLine("*")
            w.WriteLine("ENODES GROUP=" & EG)

            If t1.Count <> 0 Then
                For i = 0 To t1.Count - 1
                    j = t1(i)
                    ' The element ID line ends with a comma so the node line continues it. For
                    ' j=3, the loop below reads `elem_nodes` 60 to 62.
                    w.WriteLine("{0,12:d},", elem_entID(j))
                    For m = 0 To 2
                        w.Write("{0,12:d}", elem_nodes(j * 20 + m))
                    Next m
                    w.WriteLine("")
                    elem_id += 1
                    ' `status` holds the element counts that trigger a status update.
                    ' `Array.IndexOf` returns -1 when the count is absent.
                    If Array.IndexOf(status, elem_id) >= 0 Then
                        App.feAppStatusUpdate(elem_id)
                    End If
                    If elem_id Mod 1000 = 0 Then
                        App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                Next i
                ' The `prop_topo` column records which list produced the group: 2 for `t1`, 3 for
                ' `t2`, 4 for `t5` and 5 for `t6`.
                prop_topo(prop_id.IndexOf(prop.ID), 2) = EG
            End If

            If t2.Count <> 0 Then
                ' Leaving here keeps the header and any `t1` lines already written, flushes them,
                ' and skips the `EG` increment and the EDATA block.
                If shell_type = "3DSHELL" Then
                    App.feAppMessage(zMessageColor.FCM_ERROR, "3D shell elements cannot have more than 4 nodes.")
                    w.Flush()
                    Exit Sub
                End If
                For i = 0 To t2.Count - 1
                    j = t2(i)
                    w.WriteLine("{0,12:d},", elem_entID(j))
                    For m = 0 To 2
                        w.Write("{0,12:d}", elem_nodes(j * 20 + nodesOrder(m)))
                    Next m
                    ' The first corner is repeated and the line ends with a comma, so the three
                    ' nodes from slots 4 to 6 follow on the next line.
                    w.WriteLine("{0,12:d},", elem_nodes(j * 20 + nodesOrder(0)))
                    For m = 3 To 5
                        w.Write("{0,12:d}", elem_nodes(j * 20 + nodesOrder(m)))
                    Next m
                    w.WriteLine("")
                    elem_id += 1
                    If Array.IndexOf(status, elem_id) >= 0 Then
                        App.feAppStatusUpdate(elem_id)
                    End If
                    If elem_id Mod 1000 = 0 Then
                        App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                Next i
                prop_topo(prop_id.IndexOf(prop.ID), 3) = EG
            End If

            If t5.Count <> 0 Then
                For i = 0 To t5.Count - 1
                    j = t5(i)
                    w.WriteLine("{0,12:d},", elem_entID(j))
                    For m = 0 To 3
                        w.Write("{0,12:d}", elem_nodes(j * 20 + m))
                    Next m
                    w.WriteLine("")
                    elem_id += 1
                    If Array.IndexOf(status, elem_id) >= 0 Then
                        App.feAppStatusUpdate(elem_id)
                    End If
                    If elem_id Mod 1000 = 0 Then
                        App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                Next i
                prop_topo(prop_id.IndexOf(prop.ID), 4) = EG
            End If

            If t6.Count <> 0 Then
                If shell_type = "3DSHELL" Then
                    App.feAppMessage(zMessageColor.FCM_ERROR, "3D shell elements cannot have more than 4 nodes.")
                    w.Flush()
                    Exit Sub
                End If
                For i = 0 To t6.Count - 1
                    j = t6(i)
                    w.WriteLine("{0,12:d},", elem_entID(j))
                    For m = 0 To 3
                        w.Write("{0,12:d}", elem_nodes(j * 20 + m))
                    Next m
                    ' Eight-node elements are split into two lines of four, the first ending with
                    ' a comma.
                    w.WriteLine(",")
                    For m = 4 To 7
                        w.Write("{0,12:d}", elem_nodes(j * 20 + m))
                    Next m
                    w.WriteLine("")
                    elem_id += 1
                    If Array.IndexOf(status, elem_id) >= 0 Then
                        App.feAppStatusUpdate(elem_id)
                    End If
                    If elem_id Mod 1000 = 0 Then
                        App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                Next i
                prop_topo(prop_id.IndexOf(prop.ID), 5) = EG
            End If

            w.WriteLine("*")
            ' The next group number is set here, which is why the EDATA header below uses `EG -
            ' 1`.
            EG += 1 'next group
        End If

        matl.Get(prop.matlID)
        ' Material types outside 1 to 4 get no EDATA block, even when elements were written.
        If (t1.Count + t2.Count + t5.Count + t6.Count) > 0 And matl.type >= 1 And matl.type <= 4 Then
            w.WriteLine("EDATA GROUP=" & EG - 1)
            ' This walks the original element order rather than the list order used in ENODES.
            ' Each index is tested with `Contains` on all four lists, a linear scan per list.
            For i = 0 To numElem - 1
                If t1.Contains(i) Or t2.Contains(i) Or t5.Contains(i) Or t6.Contains(i) Then
                    elem.Get(elem_entID(i))
                    ' Only elements written to the group above are listed. Each line
                    ' is the ID and material ID, then a tab and the material angle.
                    w.WriteLine("{0,12:d}{1,12:d}" + Chr(9) + "{2,12:e}", elem.ID, elem.Matl.ID, elem.MaterialAngle)
                End If
            Next i
            ' Closes the EDATA block with the same separator line used after the ENODES block.
            w.WriteLine("*")
        End If

    End Sub
End Module
