' Translates slipping boundary conditions stored as named user data in the femap model into
' ELEDGESET or ELFACESET blocks, each followed by a SLIPPING-BOUNDARY command. A header record
' gives the number of conditions. Each condition then names its own 2D or 3D record, which lists
' curves or surfaces whose element edges or faces are collected, plus elements listed directly
' with a stored edge or face number. Each record line holds a signed edge or face code, the
' element ID and a value looked up from prop_topo by property and topology. The edgeset and
' faceset counters are passed by reference, so numbering carries on across calls, and each written
' set raises one of them by one.
Option Strict Off
Option Explicit On 
Partial Module ZalmeriaBoundaryCondition

    ''' <summary>
    ''' Set numbers come from edgeset for 2D conditions and from faceset for 3D conditions, and both
    ''' come back raised by the number of sets written. prop_topo is indexed by the position of an
    ''' element's property ID in prop_id and by the element topology, so prop_id must offer IndexOf
    ''' and must contain every property used by the collected elements.
    ''' </summary>
    Public Sub slipping_boundary(ByVal prop_topo, ByVal prop_id, ByRef edgeset, ByRef faceset)
        Dim ierr, ret_nodes As Integer
        Dim elem As femap.Elem
        Dim elids, face_elems As Object
        Dim ret_elems As Integer
        Dim g2 As Integer
        Dim curve As femap.Curve
        Dim surface As femap.Surface
        Dim k As Integer
        Dim boundry_name As Integer
        Dim sec_data, line_data, plane_data As femap.UserData
        Dim elem_normal As Object
        Dim plane_no As Integer
        Dim grids_in_set As Integer
        Dim grids_array As Object
        Dim faces_array As Integer
        Dim topo_type As Integer
        Dim face_numbers As Object
        Dim face_cnt As Integer
        Dim tetra_face_codes As Integer()
        Dim wedge_face_codes As Integer()
        Dim brick_face_codes As Integer()
        Dim iface As Integer
        Dim line_cnt As Integer
        Dim cnt_lines As Integer
        Dim set_cnt As Integer
        Dim set_type As Integer
        Dim boundary_type As Integer
        Dim ref_addr As Integer
        ' Each variable ending in _array holds a count of entries, read first, and the matching
        ' Object variable without that suffix receives the array filled by ReadLongArray for that
        ' count.
        Dim ent_grid_id_array, ent2_id_array, sl_cnt_array As Integer
        Dim ent_grid_id, ent2_id, sl_cnt As Object
        Dim ent_grid_surf_array, ent2_grid_surf_array, ent_grid_line_array, ref_point_array As Integer
        Dim ent_grid_surf, ent2_grid_surf, ent_grid_line As Object

        ' Three separate user data objects are used, so the header record in sec_data keeps its
        ' read position across the loop while line_data and plane_data load each condition's own
        ' record.
        sec_data = App.feUserData
        line_data = App.feUserData
        plane_data = App.feUserData
        elem = App.feElem
        curve = App.feCurve
        surface = App.feSurface

        ' Variant outputs start as Nothing so the API calls can fill them with new arrays.
        elids = Nothing
        grids_array = Nothing
        face_elems = Nothing
        face_numbers = Nothing
        elem_normal = Nothing

        ' Face-number tables for solid elements, indexed by the face number minus one.
        ' tetra_face_codes covers tetra faces 1 to 4, wedge_face_codes wedge faces 1 to 5, and
        ' brick_face_codes brick faces 1 to 6. For example, brick face 6 reads
        ' brick_face_codes(5) = 1, and wedge face 1 reads wedge_face_codes(0) = -3.
        ' The signed values are written out as they stand.
        ReDim tetra_face_codes(3)
        tetra_face_codes(0) = 4
        tetra_face_codes(1) = 3
        tetra_face_codes(2) = 1
        tetra_face_codes(3) = 2
        ReDim wedge_face_codes(4)
        wedge_face_codes(0) = -3
        wedge_face_codes(1) = 3
        wedge_face_codes(2) = 2
        wedge_face_codes(3) = -1
        wedge_face_codes(4) = -2
        ReDim brick_face_codes(5)
        brick_face_codes(0) = -3
        brick_face_codes(1) = 3
        brick_face_codes(2) = 2
        brick_face_codes(3) = -1
        brick_face_codes(4) = -2
        brick_face_codes(5) = 1

        ' The header holds the condition count and a second long, followed by three longs per
        ' condition (name, type and extend option), which are read in that order on each pass of
        ' the loop below.
        set_cnt = 0
        ierr = sec_data.GetTitle("slipping_boundary_data")
        sec_data.ReadLong(cnt_lines)
        sec_data.ReadLong(set_cnt)

        ' Nothing is written and no message is shown when the header record is missing or its
        ' count is zero or less.
        If ierr = femap.zReturnCode.FE_OK And cnt_lines > 0 Then

            ' The For bound is fixed on entry, so lowering cnt_lines inside the loop does not
            ' shorten the loop; the lowered value only feeds the closing message.
            For line_cnt = 1 To cnt_lines
                sec_data.ReadLong(boundry_name)
                sec_data.ReadLong(boundary_type)
                sec_data.ReadLong(set_type)
                ' A type other than 1 or 2 consumes its three header values and writes nothing.
                If (boundary_type = 1) Then
                    '****************************************************************
                    ' Read line data for slipping boundary
                    '****************************************************************
                    ierr = line_data.GetTitle("slipping_boundary_2d_" & line_cnt)

                    ' Cleared so ReadLongArray fills fresh arrays instead of leaving entries from
                    ' the previous condition.
                    ent_grid_id = Nothing
                    ent2_id = Nothing
                    sl_cnt = Nothing

                    '   READ ENT_GRID_ID ARRAY
                    line_data.ReadLong(ent_grid_id_array)
                    ' ent_grid_id receives the curve IDs whose element edges are collected.
                    line_data.ReadLongArray(ent_grid_id_array, ent_grid_id)

                    '   READ ENT2_ID ARRAY
                    line_data.ReadLong(ent2_id_array)
                    ' ent2_id receives element IDs listed directly, and sl_cnt below holds one
                    ' stored edge number for each of them at the same index, so it needs at least
                    ' as many entries.
                    line_data.ReadLongArray(ent2_id_array, ent2_id)

                    '   READ SL_CNT ARRAY
                    line_data.ReadLong(sl_cnt_array)
                    line_data.ReadLongArray(sl_cnt_array, sl_cnt)

                    '   READ SL_CON_POINT
                    line_data.ReadLong(ref_addr)

                    ' One non-empty list is enough to write the set; when all three counts are
                    ' zero the condition is reported and left out of the total.
                    If ((ent_grid_id_array <> 0) Or (ent2_id_array <> 0) Or (sl_cnt_array <> 0)) Then
                        '****************************************************************
                        '   WRITE EDGESET TO THE MELVAREL INPUT FILE
                        '****************************************************************
                        w.WriteLine("ELEDGESET NAME=" & edgeset & " OPTION=ELEDGE")
                        w.WriteLine("*")

                        ' Each curve adds every element edge whose two end nodes both lie on that
                        ' curve.
                        For plane_no = 0 To ent_grid_id_array - 1
                            ierr = curve.Get(ent_grid_id(plane_no))

                            If (ierr = femap.zReturnCode.FE_OK) Then
                                ' Both calls must return FE_OK before any element of this curve is
                                ' used. A failed curve lookup skips the curve with no message.
                                ret_elems = curve.ElementsWithFaces(faces_array, elids)
                                ret_nodes = curve.Nodes(True, True, grids_in_set, grids_array)
                                If (ret_elems = femap.zReturnCode.FE_OK And ret_nodes = femap.zReturnCode.FE_OK) Then
                                    For g2 = 0 To faces_array - 1
                                        elem.Get(elids(g2))

                                        ' topo_type is written as the third field of every record
                                        ' line for this element.
                                        topo_type = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)

                                        ' Elements of any other topology along the curve write
                                        ' nothing.
                                        Select Case elem.topology
                                            Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6

                                                elem_normal = Nothing
                                                ' Only the first component of the face-1 normal is
                                                ' tested; an element whose value there is neither
                                                ' exactly 1 nor exactly -1 writes no edge.
                                                elem.GetFaceNormal(1, elem_normal)

                                                ' Edge codes depend on that sign. With 1, the edge
                                                ' between elem(0) and elem(1) gives code 3, elem(1)
                                                ' to elem(2) gives 1, and elem(2) to elem(0) gives
                                                ' 2. With -1 the first two swap to 1 and 3 and the
                                                ' third stays 2.
                                                If elem_normal(0) = 1 Then

                                                    ' Both nodes must appear among the curve's nodes,
                                                    ' because Array.IndexOf returns -1 when a value is
                                                    ' absent. An element with two edges on the curve
                                                    ' writes two lines.
                                                    If ((Array.IndexOf(grids_array, elem(0))) >= 0 And (Array.IndexOf(grids_array, elem(1))) >= 0) Then
                                                        ' The three fields are right-aligned in 12 columns
                                                        ' each: edge code, element ID and topo_type.
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(1))) >= 0 And (Array.IndexOf(grids_array, elem(2))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(2))) >= 0 And (Array.IndexOf(grids_array, elem(0))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", elids(g2), topo_type)
                                                    End If

                                                ElseIf (elem_normal(0) = -1) Then

                                                    If ((Array.IndexOf(grids_array, elem(0))) >= 0 And (Array.IndexOf(grids_array, elem(1))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(1))) >= 0 And (Array.IndexOf(grids_array, elem(2))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(2))) >= 0 And (Array.IndexOf(grids_array, elem(0))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", elids(g2), topo_type)
                                                    End If

                                                End If
                                            Case femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8

                                                elem_normal = Nothing
                                                elem.GetFaceNormal(1, elem_normal)

                                                ' For quads with a first component of 1, the edges
                                                ' 0-1, 1-2, 2-3 and 3-0 give codes 2, -1, -2 and 1.
                                                ' With -1 they give -2, -1, 2 and 1, so only the
                                                ' first and third edges change.
                                                If elem_normal(0) = 1 Then

                                                    If ((Array.IndexOf(grids_array, elem(0))) >= 0 And (Array.IndexOf(grids_array, elem(1))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(1))) >= 0 And (Array.IndexOf(grids_array, elem(2))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-1", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(2))) >= 0 And (Array.IndexOf(grids_array, elem(3))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-2", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(3))) >= 0 And (Array.IndexOf(grids_array, elem(0))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", elids(g2), topo_type)
                                                    End If

                                                ElseIf (elem_normal(0) = -1) Then

                                                    ' For example, a quad that reads -1 and has elem(0)
                                                    ' and elem(1) on the curve writes -2, its element ID
                                                    ' and topo_type.
                                                    If ((Array.IndexOf(grids_array, elem(0))) >= 0 And (Array.IndexOf(grids_array, elem(1))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-2", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(1))) >= 0 And (Array.IndexOf(grids_array, elem(2))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-1", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(2))) >= 0 And (Array.IndexOf(grids_array, elem(3))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", elids(g2), topo_type)
                                                    End If

                                                    If ((Array.IndexOf(grids_array, elem(3))) >= 0 And (Array.IndexOf(grids_array, elem(0))) >= 0) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", elids(g2), topo_type)
                                                    End If

                                                End If

                                        End Select

                                    Next g2
                                End If

                                ' Cleared after each curve so the next curve's API calls return
                                ' fresh arrays and no IDs from this curve carry over.
                                elids = Nothing
                                grids_array = Nothing
                            End If

                        Next plane_no

                        ' Elements listed directly use their stored number in sl_cnt instead of
                        ' node matching against a curve.
                        For k = 0 To ent2_id_array - 1
                            ierr = elem.Get(ent2_id(k))

                            ' An FE_FAIL return means the element was not found. It is reported and
                            ' skipped, and the set is still written.
                            If ierr = femap.zReturnCode.FE_FAIL Then
                                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Element " & ent2_id(k) & " does not exist in definition of slipping boundary condition " & boundry_name & ".")
                                GoTo skip_here
                            End If

                            ' As in the curve loop, the element's property must be in prop_id for
                            ' this lookup.
                            topo_type = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)

                            Select Case elem.topology
                                Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6

                                    elem_normal = Nothing
                                    elem.GetFaceNormal(1, elem_normal)

                                    ' For trias, stored numbers 3, 4 and 5 map to codes 3, 1 and 2
                                    ' when the first normal component is 1, and to 1, 3 and 2 when
                                    ' it is -1; any other number writes nothing. So a reversed
                                    ' tria with stored number 4 writes code 3.
                                    If elem_normal(0) = 1 Then

                                        Select Case sl_cnt(k)

                                            Case 3
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", ent2_id(k), topo_type)

                                            Case 4
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", ent2_id(k), topo_type)

                                            Case 5
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", ent2_id(k), topo_type)

                                        End Select

                                    ElseIf (elem_normal(0) = -1) Then

                                        Select Case sl_cnt(k)

                                            Case 3
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", ent2_id(k), topo_type)

                                            Case 4
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", ent2_id(k), topo_type)

                                            Case 5
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", ent2_id(k), topo_type)
                                        End Select

                                    End If

                                Case femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8

                                    elem_normal = Nothing
                                    elem.GetFaceNormal(1, elem_normal)

                                    ' For quads, stored numbers 3 to 6 map to 2, -1, -2 and 1 with
                                    ' a first component of 1, and to -2, -1, 2 and 1 with -1.
                                    ' These are the same codes the curve loop gives for edges 0-1,
                                    ' 1-2, 2-3 and 3-0.
                                    If elem_normal(0) = 1 Then

                                        Select Case sl_cnt(k)

                                            Case 3
                                                '****************************************************************
                                                ' The case of second surface of slipping boundary with nonreversed normal
                                                '****************************************************************
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", ent2_id(k), topo_type)

                                            Case 4
                                                '****************************************************************
                                                ' The case of third surface of slipping boundary with nonreversed normal
                                                '****************************************************************
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-1", ent2_id(k), topo_type)

                                            Case 5
                                                '****************************************************************
                                                ' The case of fourth surface of slipping boundary with nonreversed normal
                                                '****************************************************************
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-2", ent2_id(k), topo_type)

                                            Case 6
                                                '****************************************************************
                                                ' The case of first surface of slipping boundary with nonreversed normal
                                                '****************************************************************
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", ent2_id(k), topo_type)

                                        End Select

                                    ElseIf (elem_normal(0) = -1) Then

                                        Select Case sl_cnt(k)

                                            Case 3
                                                '****************************************************************
                                                ' The case of second surface of slipping boundary with reversed normal
                                                '****************************************************************
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-2", ent2_id(k), topo_type)

                                            Case 4
                                                '****************************************************************
                                                ' The case of third surface of slipping boundary with reversed normal
                                                '****************************************************************
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-1", ent2_id(k), topo_type)

                                            Case 5
                                                '****************************************************************
                                                ' The case of fourth surface of slipping boundary with reversed normal
                                                '****************************************************************
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "2", ent2_id(k), topo_type)

                                            Case 6
                                                '****************************************************************
                                                ' The case of first surface of slipping boundary with reversed normal
                                                '****************************************************************
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "1", ent2_id(k), topo_type)

                                        End Select

                                    End If

                            End Select
' Both a missing element and a handled one continue to the next listed element from here.
skip_here:
                        Next k

                        '   Write current edgeset into the command file
                        w.WriteLine("*")
                        ' The command names the condition by its boundry_name number and passes
                        ' set_type as EXTEND.
                        w.WriteLine("SLIPPING-BOUNDARY ELEDGE NAME=" & boundry_name & " EXTEND=" & set_type)
                        w.WriteLine("*")
                        ' Because edgeset is passed by reference, the increment that follows is
                        ' seen by the caller, and the next 2D set here or in a later call gets the
                        ' next number.
                        w.WriteLine(edgeset)
                        w.WriteLine("*")

                        '   Increase edgeset number by 1
                        edgeset = edgeset + 1
                    Else
                        ' Lowering the count keeps the closing message limited to conditions that
                        ' were written.
                        cnt_lines = cnt_lines - 1
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for slipping boundary condition " & boundry_name)
                    End If
                    line_data.Truncate(0)
                    ent_grid_id = Nothing

                ElseIf (boundary_type = 2) Then  'boundary_type = 1 (2D slipping) or 2 (3D slipping)

                    ' Same pattern as the 2D branch: the title includes the condition number, as
                    ' in slipping_boundary_3d_3 for the third condition.
                    ierr = plane_data.GetTitle("slipping_boundary_3d_" & line_cnt)
                    ent_grid_surf = Nothing
                    ent2_grid_surf = Nothing
                    ent_grid_line = Nothing

                    ' ent_grid_surf receives surface IDs whose element faces are collected.
                    plane_data.ReadLong(ent_grid_surf_array)
                    plane_data.ReadLongArray(ent_grid_surf_array, ent_grid_surf)

                    ' ent2_grid_surf lists elements given directly, and ent_grid_line below holds
                    ' the face number for each of them at the same index, so it needs at least as
                    ' many entries.
                    plane_data.ReadLong(ent2_grid_surf_array)
                    plane_data.ReadLongArray(ent2_grid_surf_array, ent2_grid_surf)

                    plane_data.ReadLong(ent_grid_line_array)
                    plane_data.ReadLongArray(ent_grid_line_array, ent_grid_line)

                    plane_data.ReadLong(ref_point_array)

                    ' With all three counts zero, the condition is reported and left out of the
                    ' total, as in the 2D branch.
                    If ((ent_grid_surf_array <> 0) Or (ent2_grid_surf_array <> 0) Or (ent_grid_line_array <> 0)) Then
                        '****************************************************************
                        '   WRITE SB3D SET TO THE MELVAREL INPUT FILE
                        '****************************************************************
                        w.WriteLine("ELFACESET NAME=" & faceset & " OPTION=ELFACE")
                        w.WriteLine("*")

                        ' A surface that cannot be fetched is skipped with no message.
                        For plane_no = 0 To ent_grid_surf_array - 1
                            ierr = surface.Get(ent_grid_surf(plane_no))

                            If ierr = femap.zReturnCode.FE_OK Then
                                ' face_elems(g2) holds element IDs, and face_numbers(g2) holds
                                ' the matching 1-based face numbers.
                                ierr = surface.ElementFaces(True, True, False, face_cnt, face_elems, face_numbers)

                                If (ierr = femap.zReturnCode.FE_OK) Then
                                    For g2 = 0 To face_cnt - 1
                                        elem.Get(face_elems(g2))
                                        ' iface holds the prop_topo value written as the third
                                        ' field, not a face number.
                                        iface = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)

                                        Select Case elem.topology
                                            Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6, femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8
                                                ' Shell face 1 writes code 3 and face 2 writes -3;
                                                ' faces 3 to 6 and any other number write nothing.
                                                Select Case face_numbers(g2)
                                                    Case 1
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", face_elems(g2), iface)
                                                    Case 2
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-3", face_elems(g2), iface)
                                                    Case 3, 4, 5, 6

                                                End Select
                                            Case femap.zTopologyType.FTO_TETRA4, femap.zTopologyType.FTO_TETRA10
                                                ' Solid face numbers are 1-based, so one is
                                                ' subtracted to index the table. A tetra face 3
                                                ' reads tetra_face_codes(2) and writes 1, and a face
                                                ' number past the end of a table raises an index
                                                ' error.
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", tetra_face_codes(face_numbers(g2) - 1), face_elems(g2), iface)
                                            Case femap.zTopologyType.FTO_WEDGE6, femap.zTopologyType.FTO_WEDGE15
                                                ' A wedge face 4 reads wedge_face_codes(3) and
                                                ' writes -1.
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", wedge_face_codes(face_numbers(g2) - 1), face_elems(g2), iface)
                                            Case femap.zTopologyType.FTO_BRICK8, femap.zTopologyType.FTO_BRICK20
                                                ' A brick face 2 reads brick_face_codes(1) and
                                                ' writes 3.
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", brick_face_codes(face_numbers(g2) - 1), face_elems(g2), iface)
                                        End Select

                                    Next g2
                                End If
                                ' Cleared after each surface so the next ElementFaces call fills
                                ' new arrays.
                                face_elems = Nothing
                                face_numbers = Nothing
                            End If

                        Next plane_no

                        ' Elements listed directly take their face number from ent_grid_line at
                        ' the same index instead of from a surface query.
                        For plane_no = 0 To ent2_grid_surf_array - 1
                            ierr = elem.Get(ent2_grid_surf(plane_no))

                            ' An FE_FAIL return means the element was not found. It is reported and
                            ' skipped, and the set is still written.
                            If ierr = femap.zReturnCode.FE_FAIL Then
                                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Element " & ent2_grid_surf(plane_no) & " does not exist in definition of slipping boundary condition " & boundry_name & ".")
                                GoTo skip8
                            End If

                            iface = prop_topo(prop_id.IndexOf(elem.propID), elem.topology)
                            Select Case elem.topology
                                Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6, femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8
                                    ' Shell elements follow the same rule as the surface loop:
                                    ' face 1 writes 3, face 2 writes -3, and other numbers write
                                    ' nothing.
                                    Select Case ent_grid_line(plane_no)
                                        Case 1
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3", ent2_grid_surf(plane_no), iface)
                                        Case 2
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-3", ent2_grid_surf(plane_no), iface)
                                        Case 3, 4, 5, 6
                                    End Select
                                Case femap.zTopologyType.FTO_TETRA4, femap.zTopologyType.FTO_TETRA10
                                    ' The same 1-based table lookup as the surface loop, with the
                                    ' face number read from ent_grid_line.
                                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", tetra_face_codes(ent_grid_line(plane_no) - 1), ent2_grid_surf(plane_no), iface)
                                Case femap.zTopologyType.FTO_WEDGE6, femap.zTopologyType.FTO_WEDGE15
                                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", wedge_face_codes(ent_grid_line(plane_no) - 1), ent2_grid_surf(plane_no), iface)
                                Case femap.zTopologyType.FTO_BRICK8, femap.zTopologyType.FTO_BRICK20
                                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", brick_face_codes(ent_grid_line(plane_no) - 1), ent2_grid_surf(plane_no), iface)
                            End Select
' Both a missing element and a handled one continue to the next listed element from here.
skip8:
                        Next plane_no

                        '   WRITE CURRENT ELFACESET INTO THE COMMAND FILE
                        w.WriteLine("*")
                        ' The set number on the data line after this command ties it to the
                        ' ELFACESET above, and faceset then rises by one for the caller.
                        w.WriteLine("SLIPPING-BOUNDARY ELFACESET NAME=" & boundry_name & " EXTEND=" & set_type)
                        w.WriteLine("*")
                        w.WriteLine(faceset)
                        w.WriteLine("*")

                        faceset = faceset + 1
                    Else
                        cnt_lines = cnt_lines - 1
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "No entities are specified for slipping boundary condition " & boundry_name)
                    End If
                    plane_data.Truncate(0)
                    ent_grid_surf = Nothing

                End If

            Next line_cnt

            ' Counts written 2D and 3D conditions together. Conditions with empty lists were
            ' subtracted above, while conditions of any other type are still counted.
            If cnt_lines > 0 Then
                App.feAppMessage(femap.zMessageColor.FCM_NORMAL, cnt_lines & " Slipping Boundary Condition(s) Translated.")
            End If
        End If
    End Sub

End Module
