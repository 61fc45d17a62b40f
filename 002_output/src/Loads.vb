''' <summary>
''' Writes loads from the open FEMAP model as plain text lines to the writer w, with one routine for
''' each kind of target. The node-set routines list the IDs of the nodes on a point, curve or
''' surface. The face- and edge-set routines write lines of the form "side element component". Side
''' is a signed code translated from FEMAP's face or edge numbering, and component is read from
''' prop_topo by the position of the element's property ID in prop_id and by its topology. The
''' function routines write a tabulated block ending in "*". Most routines return without output
''' when a FEMAP call does not give FE_OK, while rejected shell faces and short functions are
''' reported through feAppMessage.
''' </summary>
Module Loads
    ''' <summary>
    ''' Writes one line for a face load on a single element, turning the FEMAP face number in
    ''' load_mesh into the side code for that element's topology. Topologies other than the five
    ''' handled here write nothing.
    ''' </summary>
    Sub LoadMesh_edge_faceset(ByVal load_mesh, ByVal prop_topo, ByVal prop_id, ByVal w, ByVal load_type)
        Dim theFeEntity As femap.Elem = App.feElem
        Dim component_id As Integer
        Dim face_id As Integer
        ' The tables are indexed by FaceNumber - 1, so a face number past a table's end raises an
        ' index error. For example, face 2 of a tetra gives edge_map(1) = 3, and face 1 of a brick
        ' gives quad_map(0) = -3.
        Dim edge_map() As Integer = {4, 3, 1, 2}
        Dim tri_map() As Integer = {-3, 3, 2, -1, -2}
        Dim quad_map() As Integer = {-3, 3, 2, -1, -2, 1}
        Dim val_1, val_2

        theFeEntity.Get(load_mesh.meshID)
        ' The row is the position of the element's property ID in prop_id and the column is the
        ' topology value, so prop_topo needs a row for each entry of prop_id.
        component_id = prop_topo(prop_id.IndexOf(theFeEntity.propID), theFeEntity.topology)
        Select Case theFeEntity.topology
            Case femap.zTopologyType.FTO_TRIA3
                val_1 = load_mesh.FaceNumber
                ' Triangle faces 1 and 2 are rejected with an error and write nothing. Faces 3, 4
                ' and 5 become codes 3, 1 and 2, and any higher face number writes nothing.
                If val_1 = 1 OrElse val_1 = 2 Then
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, load_type & " is not supported on face " & load_mesh.FaceNumber & " of element " & theFeEntity.ID)
                ElseIf val_1 = 3 Then
                    w.WriteLine("3 " & load_mesh.meshID & " " & component_id)
                ElseIf val_1 = 4 Then
                    w.WriteLine("1 " & load_mesh.meshID & " " & component_id)
                ElseIf val_1 = 5 Then
                    w.WriteLine("2 " & load_mesh.meshID & " " & component_id)
                End If

            Case femap.zTopologyType.FTO_QUAD4
                val_2 = load_mesh.FaceNumber
                ' Quad faces 1 and 2 are rejected, and faces 3 to 6 become codes 2, -1, -2 and 1.
                If (val_2 = 1) OrElse (val_2 = 2) Then
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, load_type & " is not supported on face " & load_mesh.FaceNumber & " of element " & theFeEntity.ID)
                ElseIf val_2 = 3 Then
                    w.WriteLine("2 " & load_mesh.meshID & " " & component_id)
                ElseIf val_2 = 4 Then
                    w.WriteLine("-1 " & load_mesh.meshID & " " & component_id)
                ElseIf val_2 = 5 Then
                    w.WriteLine("-2 " & load_mesh.meshID & " " & component_id)
                ElseIf val_2 = 6 Then
                    w.WriteLine("1 " & load_mesh.meshID & " " & component_id)
                End If

            Case femap.zTopologyType.FTO_TETRA4
                face_id = edge_map(load_mesh.FaceNumber - 1)
                w.WriteLine(face_id & " " & load_mesh.meshID & " " & component_id)
            Case femap.zTopologyType.FTO_WEDGE6
                face_id = tri_map(load_mesh.FaceNumber - 1)
                w.WriteLine(face_id & " " & load_mesh.meshID & " " & component_id)
            Case femap.zTopologyType.FTO_BRICK8
                face_id = quad_map(load_mesh.FaceNumber - 1)
                w.WriteLine(face_id & " " & load_mesh.meshID & " " & component_id)
            Case Else
                'We should never get here
        End Select

    End Sub


    ''' <summary>
    ''' Writes one node ID per line. If Get or Nodes returns anything but FE_OK, nothing is written.
    ''' </summary>
    Sub point_nodeset(ByVal load_geom, ByVal nodeset, ByVal w)
        Dim ret As Integer
        Dim theFeEntity As femap.Point = App.fePoint
        Dim ivalue As Integer
        Dim avalues As Object = Nothing

        ret = theFeEntity.Get(load_geom.geomID)
        If ret <> femap.zReturnCode.FE_OK Then Return

        ' ivalue receives the node count and avalues the node IDs, and only the first ivalue
        ' entries are written.
        ret = theFeEntity.Nodes(ivalue, avalues)
        If ret <> femap.zReturnCode.FE_OK Then Return
        For l As Integer = 0 To ivalue - 1
            w.writeline(avalues(l))
        Next

    End Sub

    ''' <summary>
    ''' Writes the IDs of the nodes FEMAP returns for the curve, one per line. Nothing is written if
    ''' Get or Nodes fails.
    ''' </summary>
    Sub curve_nodeset(ByVal load_geom, ByVal nodeset, ByVal w)
        Dim ret As Integer
        Dim theFeEntity As femap.Curve = App.feCurve
        Dim ivalue As Integer
        Dim avalues As Object = Nothing

        ret = theFeEntity.Get(load_geom.geomID)
        If ret <> femap.zReturnCode.FE_OK Then Return

        ret = theFeEntity.Nodes(True, True, ivalue, avalues)
        If ret <> femap.zReturnCode.FE_OK Then Return
        For l As Integer = 0 To ivalue - 1
            w.writeline(avalues(l))
        Next

    End Sub


    ''' <summary>
    ''' Writes one line for each element edge whose two end entries both appear in the curve's node
    ''' list. A triangle or quad with several edges on the curve gets several lines, and other
    ''' topologies get none.
    ''' </summary>
    Sub curve_edgeset(ByVal load_geom, ByVal eledgeset, ByVal prop_topo, ByVal prop_id, ByVal w)
        Dim component_id As Integer
        Dim avalues As Object = Nothing
        Dim theFeEntity As femap.Curve = App.feCurve
        Dim ivalue As Integer
        Dim elem_count As Integer
        Dim theelem_entity As femap.Elem = App.feElem
        Dim theElemID As Object = Nothing
        Dim ret As Integer
        Dim ret_elems As Integer
        Dim ret_nodes As Integer

        ret = theFeEntity.Get(load_geom.geomID)
        If ret <> femap.zReturnCode.FE_OK Then Return

        ret_elems = theFeEntity.ElementsWithFaces(elem_count, theElemID)
        ret_nodes = theFeEntity.Nodes(True, True, ivalue, avalues)
        ' Both queries must succeed, because the element list gives the candidates and the node
        ' list is what each edge is tested against.
        If Not (ret_elems = femap.zReturnCode.FE_OK And ret_nodes = femap.zReturnCode.FE_OK) Then Return

        For elem_index As Integer = 0 To elem_count - 1
            theelem_entity.Get(theElemID(elem_index))
            component_id = prop_topo(prop_id.IndexOf(theelem_entity.propID), theelem_entity.topology)
            Select Case theelem_entity.topology
                Case femap.zTopologyType.FTO_TRIA3
                    ' These are the same codes LoadMesh_edge_faceset writes for triangle faces 3,
                    ' 4 and 5. Entries 0-1 give 3, entries 1-2 give 1 and entries 2-0 give 2, and
                    ' the entries are treated as node IDs by looking them up in avalues.
                    If (Array.IndexOf(avalues, theelem_entity(0)) >= 0) And (Array.IndexOf(avalues, theelem_entity(1)) >= 0) Then
                        w.WriteLine("3 " & theElemID(elem_index) & " " & component_id)
                    End If

                    If (Array.IndexOf(avalues, theelem_entity(1)) >= 0) And (Array.IndexOf(avalues, theelem_entity(2)) >= 0) Then
                        w.WriteLine("1 " & theElemID(elem_index) & " " & component_id)
                    End If

                    If (Array.IndexOf(avalues, theelem_entity(2)) >= 0) And (Array.IndexOf(avalues, theelem_entity(0)) >= 0) Then
                        w.WriteLine("2 " & theElemID(elem_index) & " " & component_id)
                    End If
                Case femap.zTopologyType.FTO_QUAD4
                    ' Quad edges 0-1, 1-2, 2-3 and 3-0 give 2, -1, -2 and 1, which are the codes
                    ' written for quad faces 3 to 6.
                    If (Array.IndexOf(avalues, theelem_entity(0)) >= 0) And (Array.IndexOf(avalues, theelem_entity(1)) >= 0) Then
                        w.WriteLine("2 " & theElemID(elem_index) & " " & component_id)
                    End If

                    If (Array.IndexOf(avalues, theelem_entity(1)) >= 0) And (Array.IndexOf(avalues, theelem_entity(2)) >= 0) Then
                        w.WriteLine("-1 " & theElemID(elem_index) & " " & component_id)
                    End If

                    If (Array.IndexOf(avalues, theelem_entity(2)) >= 0) And (Array.IndexOf(avalues, theelem_entity(3)) >= 0) Then
                        w.WriteLine("-2 " & theElemID(elem_index) & " " & component_id)
                    End If

                    If (Array.IndexOf(avalues, theelem_entity(3)) >= 0) And (Array.IndexOf(avalues, theelem_entity(0)) >= 0) Then
                        w.WriteLine("1 " & theElemID(elem_index) & " " & component_id)
                    End If
            End Select
        Next
    End Sub


    ''' <summary>
    ''' Writes the IDs of the nodes FEMAP returns for the surface, one per line. Nothing is written
    ''' if either call fails.
    ''' </summary>
    Sub surface_nodeset(ByVal load_geom, ByVal nodeset, ByVal w)
        Dim ret As Integer
        Dim theFeEntity As femap.Surface = App.feSurface
        Dim ivalue As Integer
        Dim avalues As Object = Nothing

        ret = theFeEntity.Get(load_geom.geomID)
        If ret <> femap.zReturnCode.FE_OK Then Return

        ret = theFeEntity.Nodes(True, True, ivalue, avalues)
        If ret <> femap.zReturnCode.FE_OK Then Return
        For l As Integer = 0 To ivalue - 1
            w.writeline(avalues(l))
        Next

    End Sub


    ''' <summary>
    ''' Writes one line for each solid element face lying on the surface, using the same tables as
    ''' LoadMesh_edge_faceset for tetra, wedge and brick. Faces of any other element type are
    ''' skipped.
    ''' </summary>
    Sub surface_faceset(ByVal load_geom, ByVal elfaceset, ByVal prop_topo, ByVal prop_id, ByVal w)
        Dim avalues As Object = Nothing
        Dim component_id As Integer
        Dim theFeEntity As femap.Surface = App.feSurface
        Dim theelem_entity As femap.Elem = App.feElem
        Dim IElemId As Object = Nothing
        Dim iFaceCnt As Integer
        Dim ret As Integer
        Dim edge_map() As Integer = {4, 3, 1, 2}
        Dim tri_map() As Integer = {-3, 3, 2, -1, -2}
        Dim quad_map() As Integer = {-3, 3, 2, -1, -2, 1}

        ret = theFeEntity.Get(load_geom.geomID)
        If ret <> femap.zReturnCode.FE_OK Then Return

        ' IElemId and avalues run in step, with iFaceCnt entries of element ID and 1-based face
        ' number. Any result other than FE_OK writes nothing.
        ret = theFeEntity.ElementFaces(False, True, False, iFaceCnt, IElemId, avalues)
        If ret = femap.zReturnCode.FE_OK Then
            For elem_index As Integer = 0 To iFaceCnt - 1
                theelem_entity.Get(IElemId(elem_index))
                ' The component is looked up per element, so a surface whose elements have
                ' different properties writes different component values.
                component_id = prop_topo(prop_id.IndexOf(theelem_entity.propID), theelem_entity.topology)
                Select Case theelem_entity.topology
                    Case femap.zTopologyType.FTO_TETRA4
                        w.WriteLine(edge_map(avalues(elem_index) - 1) & " " & IElemId(elem_index) & " " & component_id)
                    Case femap.zTopologyType.FTO_WEDGE6
                        ' For example, a wedge entry with face 4 writes tri_map(3) = -1, followed
                        ' by the element ID and the component.
                        w.WriteLine(tri_map(avalues(elem_index) - 1) & " " & IElemId(elem_index) & " " & component_id)
                    Case femap.zTopologyType.FTO_BRICK8
                        w.WriteLine(quad_map(avalues(elem_index) - 1) & " " & IElemId(elem_index) & " " & component_id)
                    Case Else
                        ' Shouldn't hapen
                End Select
            Next
        End If
        ' Releases the arrays FEMAP filled, once all their entries have been written.
        avalues = Nothing
        IElemId = Nothing

    End Sub

    ''' <summary>
    ''' Writes a ONE-D-FUNCTION block named by the function ID with TIME as its argument. The block
    ''' holds a CLEAR line, one tab-separated pair from pvals1 and pvals2 for each record, and then
    ''' "*".
    ''' </summary>
    Sub one_d_function(ByVal func_id, ByVal w)
        Dim theFeEntity As femap.Function = App.feFunction
        Dim pvals1 As Object = Nothing
        Dim pvals2 As Object = Nothing
        Dim u As Integer
        theFeEntity.Get(func_id)
        theFeEntity.GetFunctionList(u, pvals1, pvals2)
        ' A function with fewer than two records is reported as an error and writes no block at
        ' all.
        If u < 2 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "At least 2 input records are required to define function '" & theFeEntity.ID & ".." & theFeEntity.title & "'")
            Exit Sub
        End If

        w.WriteLine("ONE-D-FUNCTION NAME=" & theFeEntity.ID & " ARGUMENT=TIME")
        w.WriteLine("CLEAR")
        For l As Integer = 0 To u - 1
            w.WriteLine(pvals1(l) & vbTab & pvals2(l))
        Next
        w.WriteLine("*")
    End Sub

    ''' <summary>
    ''' Uses the same block layout as one_d_function, but under a TIMEFUNCTION header.
    ''' </summary>
    Sub time_function(ByVal func_id, ByVal w)
        Dim theFeEntity As femap.Function = App.feFunction
        Dim pvals1 As Object = Nothing
        Dim pvals2 As Object = Nothing
        Dim u As Integer
        theFeEntity.Get(func_id)
        theFeEntity.GetFunctionList(u, pvals1, pvals2)
        If u < 2 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "At least 2 input records are required to define function '" & theFeEntity.ID & ".." & theFeEntity.title & "'")
            Exit Sub
        End If

        ' The + operator binds tighter than &, so the name is ID + 1. For example, function 5 is
        ' written as NAME=6.
        w.WriteLine("TIMEFUNCTION NAME=" & theFeEntity.ID + 1)
        w.WriteLine("CLEAR")
        For l As Integer = 0 To u - 1
            w.WriteLine(pvals1(l) & vbTab & pvals2(l))
        Next
        w.WriteLine("*")
    End Sub

End Module
