' Translates the FSI conditions kept in model user data into element edge sets (2D) or face sets
' (3D) in the output written through w. A header record lists the conditions. For each one, a
' per-condition record is read, and curves or surfaces are resolved to elements through the Femap
' API. Each element side is written as one row, and an FSBOUNDARY reference to the set follows.
' Set numbers come from the caller's counters, which are advanced in place so later writers
' continue the numbering.
Imports femap.zTopologyType
Imports femap.zMessageColor

Module MelvarelBoundaryConditions
    ''' <summary>
    ''' Writes one ELEDGESET (2D) or ELFACESET (3D) block plus its FSBOUNDARY line for each FSI
    ''' condition stored in the "fsi_data" user data. prop_topo is indexed by the position of the
    ''' element's property in prop_id and by the element topology. edgeset and faceset are the first
    ''' set numbers to use. They are ByRef, so the caller's counters come back advanced.
    ''' </summary>
    Public Sub fsi(ByVal prop_topo, ByVal prop_id, ByRef edgeset, ByRef faceset)
        Dim retval As Integer
        Dim retval2 As Integer
        Dim id As Integer
        ' Three separate UserData objects are used because each one is read sequentially. Reading
        ' a per-condition record through user would move it off the header record, and the outer
        ' loop still reads id and ob_type from that header.
        Dim user As femap.UserData = App.feUserData
        Dim user1D As femap.UserData = App.feUserData
        Dim user3D As femap.UserData = App.feUserData
        Dim elem As femap.Elem = App.feElem
        Dim curve As femap.Curve = App.feCurve
        Dim surface As femap.Surface = App.feSurface

        Dim eids As Object
        Dim conectivities As Object
        Dim i, j, k As Integer

        Dim ids As Object
        Dim n As Integer
        Dim ess As Object

        Dim nBC As Integer
        Dim nElems As Integer

        Dim num_elem As Integer
        Dim num_con As Integer
        Dim array_elems As Object

        ' Tetra lookup table, indexed by the Femap face number minus one. For example, face 1
        ' gives ref1(0) = 4 and face 4 gives ref1(3) = 2.
        Dim ref1() As Integer = {4, 3, 1, 2}

        ' Wedge lookup table, indexed the same way. For example, face 4 gives ref2(3) = -1. Its
        ' five entries equal the first five entries of the brick table.
        Dim ref2() As Integer = {-3, 3, 2, -1, -2}

        ' Brick lookup table for faces 1 to 6. For example, face 6 gives ref3(5) = 1.
        Dim ref3() As Integer = {-3, 3, 2, -1, -2, 1}

        Dim eData As Object = Nothing
        Dim eDataTmp As Object = Nothing
        Dim nData As Object = Nothing
        Dim eData3 As Object = Nothing

        Dim bc_type As Integer
        Dim ipro As Integer

        Dim nFaces As Integer

        Dim ob_type As Integer
        Dim ob_name As Integer

        Dim num_surface As Integer
        Dim array_sur As Object

        Dim num_elem_per_face As Integer

        Dim u As Object = Nothing
        Dim rc As Integer

        bc_type = 0
        ' If the block is missing, or nBC is 0, nothing is written
        ' and no count is reported.
        rc = user.GetTitle("fsi_data")

        ' Header layout: the condition count, then a type value, then one (id, object type) pair
        ' per condition, which is read inside the loop.
        user.ReadLong(nBC)
        user.ReadLong(bc_type)

        If rc = femap.zReturnCode.FE_OK And nBC > 0 Then

            ' The upper bound is evaluated once when the loop starts. Decrementing nBC for empty
            ' conditions therefore lowers only the count reported at the end, not the number of
            ' records read.
            For k = 1 To nBC

                user.ReadLong(id)
                user.ReadLong(ob_type)

                Select Case ob_type

                    '2D
                    Case 1

                        ' Record fsi_2d_k holds three counted arrays in this order: curve IDs,
                        ' element IDs, and face numbers for those elements, followed by a name
                        ' value. The reads must follow that order.
                        rc = user1D.GetTitle("fsi_2d_" & k)

                        eids = Nothing
                        ess = Nothing
                        ids = Nothing

                        user1D.ReadLong(num_elem)
                        user1D.ReadLongArray(num_elem, eids)

                        user1D.ReadLong(nFaces)
                        user1D.ReadLongArray(nFaces, ess)

                        user1D.ReadLong(n)
                        user1D.ReadLongArray(n, ids)

                        user1D.ReadLong(ob_name)

                        ' When all three arrays are empty, no set is written and no set number is
                        ' consumed.
                        If num_elem <> 0 Or nFaces <> 0 Or n <> 0 Then
                            'Writes edges into the process file
                            w.WriteLine("ELEDGESET NAME= " & edgeset & " OPTION=ELEDGE")
                            w.WriteLine("*")

                            'Elements
                            For i = 0 To num_elem - 1
                                ' Curve-based entries: each curve gives the elements touching it
                                ' and the nodes lying on it. An element edge is written only when
                                ' both of its end nodes are in that node list.
                                rc = curve.Get(eids(i))
                                If rc = femap.zReturnCode.FE_OK Then

                                    'returns the finite elment faces
                                    retval = curve.ElementsWithFaces(num_elem_per_face, eDataTmp)
                                    'returns the finite elment nodes
                                    retval2 = curve.Nodes(True, True, nElems, eData)

                                    ' If either query fails, the curve contributes no rows, but
                                    ' its arrays are still cleared below.
                                    If retval = femap.zReturnCode.FE_OK And retval2 = femap.zReturnCode.FE_OK Then
                                        For j = 0 To num_elem_per_face - 1
                                            elem.Get(eDataTmp(j))

                                            ' Precondition: the element's property must appear in
                                            ' prop_id. Otherwise IndexOf returns -1 and the
                                            ' prop_topo lookup is out of range.
                                            ipro = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)

                                            Select Case elem.topology

                                                Case FTO_TRIA3, FTO_TRIA6

                                                    u = Nothing
                                                    ' Only the first component of the face-1 normal is
                                                    ' inspected. Its sign chooses the edge codes, and
                                                    ' when u(0) is neither exactly 1 nor -1 the element
                                                    ' writes no rows.
                                                    elem.GetFaceNormal(1, u)

                                                    If u(0) = 1 Then

                                                        ' Example with u(0) = 1: if node entries elem(0) and
                                                        ' elem(1) are both on the curve, the element gets a
                                                        ' row with code 3. A triangle whose three nodes are
                                                        ' all on the curve writes all three edges.
                                                        If Array.IndexOf(eData, elem(0)) >= 0 And Array.IndexOf(eData, elem(1)) >= 0 Then
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", eDataTmp(j), ipro)
                                                        End If

                                                        If Array.IndexOf(eData, elem(1)) >= 0 And Array.IndexOf(eData, elem(2)) >= 0 Then
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", eDataTmp(j), ipro)
                                                        End If

                                                        If Array.IndexOf(eData, elem(2)) >= 0 And Array.IndexOf(eData, elem(0)) >= 0 Then
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", eDataTmp(j), ipro)
                                                        End If

                                                    Else

                                                        ' With the normal reversed, the codes for edges 0-1
                                                        ' and 1-2 swap (1 and 3), while edge 2-0 keeps code
                                                        ' 2.
                                                        If u(0) = -1 Then

                                                            If Array.IndexOf(eData, elem(0)) >= 0 And Array.IndexOf(eData, elem(1)) >= 0 Then
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", eDataTmp(j), ipro)
                                                            End If

                                                            If Array.IndexOf(eData, elem(1)) >= 0 And Array.IndexOf(eData, elem(2)) >= 0 Then
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", eDataTmp(j), ipro)
                                                            End If

                                                            If Array.IndexOf(eData, elem(2)) >= 0 And Array.IndexOf(eData, elem(0)) >= 0 Then
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", eDataTmp(j), ipro)
                                                            End If

                                                        End If

                                                    End If

                                                Case FTO_QUAD4, FTO_QUAD8

                                                    u = Nothing
                                                    elem.GetFaceNormal(1, u)

                                                    ' For quads with u(0) = 1, edges 0-1, 1-2, 2-3 and
                                                    ' 3-0 map to 2, -1, -2 and 1. The reversed normal
                                                    ' below swaps the codes of edges 0-1 and 2-3 only.
                                                    If u(0) = 1 Then

                                                        If Array.IndexOf(eData, elem(0)) >= 0 And Array.IndexOf(eData, elem(1)) >= 0 Then
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", eDataTmp(j), ipro)
                                                        End If


                                                        If Array.IndexOf(eData, elem(1)) >= 0 And Array.IndexOf(eData, elem(2)) >= 0 Then
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-1", eDataTmp(j), ipro)
                                                        End If

                                                        If Array.IndexOf(eData, elem(2)) >= 0 And Array.IndexOf(eData, elem(3)) >= 0 Then
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-2", eDataTmp(j), ipro)
                                                        End If


                                                        If Array.IndexOf(eData, elem(3)) >= 0 And Array.IndexOf(eData, elem(0)) >= 0 Then
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", eDataTmp(j), ipro)
                                                        End If

                                                    Else

                                                        If u(0) = -1 Then

                                                            If Array.IndexOf(eData, elem(0)) >= 0 And Array.IndexOf(eData, elem(1)) >= 0 Then
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-2", eDataTmp(j), ipro)
                                                            End If


                                                            If Array.IndexOf(eData, elem(1)) >= 0 And Array.IndexOf(eData, elem(2)) >= 0 Then
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-1", eDataTmp(j), ipro)
                                                            End If


                                                            If Array.IndexOf(eData, elem(2)) >= 0 And Array.IndexOf(eData, elem(3)) >= 0 Then
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", eDataTmp(j), ipro)
                                                            End If

                                                            If Array.IndexOf(eData, elem(3)) >= 0 And Array.IndexOf(eData, elem(0)) >= 0 Then
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", eDataTmp(j), ipro)
                                                            End If

                                                        End If

                                                    End If

                                                ' Other topologies contribute no rows.
                                                Case Else

                                            End Select

                                        Next
                                    End If
                                    'reinitialization
                                    eDataTmp = Nothing
                                    ' Cleared so that the next curve's API calls fill fresh
                                    ' arrays.
                                    eData = Nothing
                                End If

                            Next

                            'Elements direct
                            For i = 0 To nFaces - 1
                                ' Direct entries pair element ess(i) with face number ids(i), so
                                ' ids must hold at least nFaces values. A missing element is
                                ' reported and skipped, and the set is still written.
                                rc = elem.Get(ess(i))
                                If rc = femap.zReturnCode.FE_FAIL Then
                                    App.feAppMessage(FCM_ERROR, "Element " & ess(i) & " does not exist in definition of FSI boundary condition " & id & ".")
                                Else

                                    ipro = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)

                                    Select Case elem.topology

                                        Case FTO_TRIA3, FTO_TRIA6
                                            u = Nothing
                                            elem.GetFaceNormal(1, u)

                                            If u(0) = 1 Then
                                                ' Triangle faces 3, 4 and 5 give the same codes as
                                                ' edges 0-1, 1-2 and 2-0 in the curve branch. For
                                                ' example, with u(0) = 1, face 4 gives code 1. Any
                                                ' other face number writes nothing.
                                                Select Case ids(i)

                                                    Case 3
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", ess(i), ipro)

                                                    Case 4
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", ess(i), ipro)

                                                    Case 5
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", ess(i), ipro)

                                                End Select

                                            ElseIf u(0) = -1 Then
                                                ' Reversed normal: faces 3 and 4 swap codes,
                                                ' matching the curve branch.
                                                Select Case ids(i)

                                                    Case 3
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", ess(i), ipro)

                                                    Case 4
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", ess(i), ipro)

                                                    Case 5
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", ess(i), ipro)

                                                End Select

                                            End If

                                        Case FTO_QUAD4, FTO_QUAD8
                                            u = Nothing
                                            elem.GetFaceNormal(1, u)
                                            If u(0) = 1 Then
                                                ' Quad faces 3 to 6 correspond to edges 0-1, 1-2,
                                                ' 2-3 and 3-0 and use the same codes as the curve
                                                ' branch. Face numbers outside 3 to 6 write nothing.
                                                Select Case ids(i)

                                                    Case 3
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", ess(i), ipro)

                                                    Case 4
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-1", ess(i), ipro)

                                                    Case 5
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-2", ess(i), ipro)

                                                    Case 6
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", ess(i), ipro)

                                                End Select

                                            ElseIf u(0) = -1 Then
                                                ' Reversed normal: faces 3 and 5 swap codes (-2 and
                                                ' 2).
                                                Select Case ids(i)
                                                    Case 3
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-2", ess(i), ipro)

                                                    Case 4
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-1", ess(i), ipro)

                                                    Case 5
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", ess(i), ipro)

                                                    Case 6
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", ess(i), ipro)

                                                End Select

                                            End If
                                    End Select
                                End If
                            Next

                            ' The footer closes the row list and links the condition id to the
                            ' edge set number just used.
                            w.WriteLine("*")
                            w.WriteLine("FSBOUNDARY ELEDGE NAME=" & id)
                            w.WriteLine("*")
                            w.WriteLine(edgeset)
                            w.WriteLine("*")

                            ' The counter advances only after a set is written. Because the
                            ' parameter is ByRef, the caller sees the next free number.
                            edgeset = edgeset + 1

                        Else
                            ' Empty conditions are removed from the count reported at the end.
                            nBC = nBC - 1
                            App.feAppMessage(FCM_ERROR, "No entities are specified for FSI boundary condition " & id)
                        End If

                        user1D.Truncate(0)

                        eids = Nothing

                        '3d
                    Case 2

                        ' Record fsi_3d_k holds three counted arrays in this order: surface IDs,
                        ' element IDs, and face numbers for those elements, followed by a name
                        ' value.
                        rc = user3D.GetTitle("fsi_3d_" & k)

                        array_sur = Nothing
                        array_elems = Nothing
                        conectivities = Nothing

                        user3D.ReadLong(num_surface)
                        user3D.ReadLongArray(num_surface, array_sur)

                        user3D.ReadLong(num_elem)
                        user3D.ReadLongArray(num_elem, array_elems)

                        user3D.ReadLong(num_con)
                        user3D.ReadLongArray(num_con, conectivities)

                        user3D.ReadLong(ob_name)

                        ' As in the 2D branch, an all-empty condition writes nothing and keeps the
                        ' faceset number unchanged.
                        If num_surface <> 0 Or num_elem <> 0 Or num_con <> 0 Then
                            w.WriteLine("ELFACESET NAME= " & faceset & " OPTION=ELFACE")
                            w.WriteLine("*")

                            For i = 0 To num_surface - 1

                                ' Each surface that loads yields element IDs in nData and their
                                ' matching face numbers in eData3, paired by index.
                                rc = surface.Get(array_sur(i))
                                If rc = femap.zReturnCode.FE_OK Then

                                    rc = surface.ElementFaces(True, True, False, nFaces, nData, eData3)

                                    If rc = femap.zReturnCode.FE_OK Then

                                        For j = 0 To nFaces - 1

                                            elem.Get(nData(j))

                                            ipro = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)

                                            Select Case elem.topology

                                                Case FTO_TRIA3, FTO_TRIA6, FTO_QUAD4, FTO_QUAD8

                                                    ' For plate topologies, only faces 1 and 2 are
                                                    ' written, as codes 3 and -3. Faces 3 to 6 are
                                                    ' skipped.
                                                    Select Case eData3(j)

                                                        Case 1
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", nData(j), ipro)

                                                        Case 2
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-3", nData(j), ipro)

                                                        Case 3, 4, 5, 6

                                                    End Select

                                                Case FTO_TETRA4, FTO_TETRA10

                                                    ' The face number indexes the table after
                                                    ' subtracting one. It must therefore be 1 to 4 here,
                                                    ' 1 to 5 for wedges and 1 to 6 for bricks. For
                                                    ' example, a brick face 2 gives ref3(1) = 3.
                                                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ref1(eData3(j) - 1), nData(j), ipro)

                                                Case FTO_WEDGE6, FTO_WEDGE15

                                                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ref2(eData3(j) - 1), nData(j), ipro)

                                                Case FTO_BRICK8, FTO_BRICK20

                                                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ref3(eData3(j) - 1), nData(j), ipro)
                                                ' Other topologies contribute no rows.
                                                Case Else

                                            End Select

                                        Next

                                    End If

                                    ' Cleared so that the next surface's query fills fresh arrays.
                                    nData = Nothing
                                    eData3 = Nothing

                                End If

                            Next i

                            ' In direct solid or plate entries, conectivities(i) is the face
                            ' number of array_elems(i), so the two arrays are read in parallel.
                            ' The face mapping matches the surface branch.
                            For i = 0 To num_elem - 1

                                rc = elem.Get(array_elems(i))

                                If rc = femap.zReturnCode.FE_FAIL Then
                                    ' A missing element is reported and skipped, and the remaining
                                    ' entries are still written.
                                    App.feAppMessage(FCM_ERROR, "Element " & array_elems(i) & " does not exist in definition of FSI boundary condition " & id & ".")
                                Else

                                    ipro = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)

                                    Select Case elem.topology

                                        Case FTO_TRIA3, FTO_TRIA6, FTO_QUAD4, FTO_QUAD8


                                            ' Faces 1 and 2 give codes 3 and -3, and faces 3 to 6
                                            ' are skipped, exactly as in the surface branch.
                                            Select Case conectivities(i)

                                                Case 1
                                                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", array_elems(i), ipro)

                                                Case 2
                                                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-3", array_elems(i), ipro)

                                                Case 3, 4, 5, 6

                                            End Select

                                        Case FTO_TETRA4, FTO_TETRA10
                                            ' Example: a tetra entry with face number 3 gives
                                            ' ref1(2) = 1.
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ref1(conectivities(i) - 1), array_elems(i), ipro)

                                        Case FTO_WEDGE6, FTO_WEDGE15

                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ref2(conectivities(i) - 1), array_elems(i), ipro)

                                        Case FTO_BRICK8, FTO_BRICK20

                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", ref3(conectivities(i) - 1), array_elems(i), ipro)
                                        Case Else

                                    End Select

                                End If

                            Next

                            w.WriteLine("*")
                            ' The footer links the condition id to the face set number just used.
                            w.WriteLine("FSBOUNDARY ELFACE NAME=" & id)
                            w.WriteLine("*")
                            w.WriteLine(faceset)
                            w.WriteLine("*")

                            ' Advanced only after a face set is written, so the caller's counter
                            ' reflects the sets actually output.
                            faceset = faceset + 1

                        Else
                            ' Empty conditions are removed from the count reported at the end.
                            nBC = nBC - 1
                            App.feAppMessage(FCM_ERROR, "No entities are specified for FSI boundary condition " & id)
                        End If

                        user3D.Truncate(0)
                        array_sur = Nothing

                    ' Object types other than 1 and 2 produce no output.
                    Case Else

                End Select

            Next k

            ' The reported number is the header count minus the empty conditions. When every
            ' condition was empty, no message appears.
            If nBC > 0 Then
                App.feAppMessage(FCM_NORMAL, nBC & " FSI Boundary Condition(s) Translated.")
            End If
        End If
    End Sub
End Module
