' Writes load records to an export text stream: edge and face sets found from curve and surface
' geometry, and node-set temperature and nodal heat-flow loads. The set writers fetch the geometry
' by load_geom.geomID and ask the femap API for the elements touching it. Each matching edge or
' face gets one fixed-width line holding a signed side code, the element ID and a group number
' read from prop_topo by property position and topology. The load writers walk load_def.NextLoad,
' list IDs under a numbered NODESET and write one LOAD line. They add positive function numbers to
' load_func_array, append the load ID, set number and function number plus one to caller lists,
' and advance the ByRef nodeset counter so later sets get new numbers.
Partial Module MelvarelLoads
    ''' <summary>
    ''' Writes one line for each element edge that lies on the curve; an edge qualifies when both of
    ''' its corner nodes are in the curve's node list. Only triangle and quad topologies are
    ''' handled, and other elements on the curve produce no output. prop_id must contain each
    ''' element's propID, because its position selects the row of prop_topo.
    ''' </summary>
    Public Sub curve_edgeset(load_geom As Object, prop_topo As Object, prop_id As Object)
        'http://www.melvarel.com/aus_help_files/INPUTGUL80/H1-6-stjMAJOR-MODELDATA-QUASI-STATIC-json-M_p_set_j9.html
        '*TETRA4EDGE4NODE
        '*TETRA10EDGE6NODE
        '*TRIANGLEEDGE3NODE
        '*TRIANGLEEDGE6NODE
        '*QUADRILATERALEDGE4NODE
        '*QUADRILATERALEDGE8NODE
        '*WEDGE6FACE4NODE
        '*WEDGE15FACE8NODE
        'face 1
        '*TRIANGLEEDGE3NODE
        '*TRIANGLEEDGE6NODE1
        '*TRIANGLEEDGE6NODE24
        '*TRIANGLEEDGE6NODE32
        '======================face 1 2D相对2 3
        'face 2
        '*TRIANGLEEDGE3NODE
        '*TRIANGLEEDGE6NODE
        '*TRIANGLEEDGE6NODE43
        '*TRIANGLEEDGE6NODE16
        'face 3
        '*TRIANGLEEDGE3NODE
        '*TRIANGLEEDGE6NODE
        '*TRIANGLEEDGE6NODE52
        '*TRIANGLEEDGE6NODE61
        '===================Face 1 2 3 (1 2)(2 3) (3 1)
        '*QUADRILATERALEDGE4NODE
        '*QUADRILATERALEDGE8NODE
        'face 1
        '*QUADRILATERALEDGE4NODE
        '*QUADRILATERALEDGE8NODE1
        '*QUADRILATERALEDGE8NODE32
        '*QUADRILATERALEDGE8NODE43
        '-----------
        'face 2
        '*QUADRILATERALEDGE4NODE
        '*QUADRILATERALEDGE8NODE
        '*QUADRILATERALEDGE8NODE52
        '*QUADRILATERALEDGE8NODE61
        '----------
        'face 3
        '*QUADRILATERALEDGE4NODE
        '*QUADRILATERALEDGE8NODE
        '*QUADRILATERALEDGE8NODE74
        '*QUADRILATERALEDGE8NODE85
        '---------
        'face 4
        '*QUADRILATERALEDGE4NODE
        '*QUADRILATERALEDGE8NODE
        '*QUADRILATERALEDGE8NODE96
        '*QUADRILATERALEDGE8NODE107
        '=====================face 1 2 3 4 (1 2) (2 3) (3 4) (4 1)
        Dim feCurve As femap.curve = App.feCurve
        Dim group_id As Integer
        Dim elems As Object = Nothing
        Dim nodeo As Object = Nothing
        Dim i As Integer
        Dim jface As Integer
        Dim eflag As Integer
        Dim nflag As Integer
        Dim nnodes As Integer
        Dim feElem As femap.Elem = App.feElem
        Dim nface As Object = Nothing
        Dim sortface As Integer
        ' These are the side codes written per edge, indexed by edge: triangle edges 0-1, 1-2, 2-0
        ' and quad edges 0-1, 1-2, 2-3, 3-0. Quad entries 1 and 3 are set only here, so they stay
        ' -1 and 1 for every element.
        Dim new_edgeset_to_nodeset_triangle(2) As Integer
        Dim new_edgeset_to_nodeset_quad(3) As Integer
        new_edgeset_to_nodeset_triangle(0) = 2
        new_edgeset_to_nodeset_triangle(1) = -1
        new_edgeset_to_nodeset_triangle(2) = -2
        new_edgeset_to_nodeset_quad(0) = 2
        new_edgeset_to_nodeset_quad(1) = -1
        new_edgeset_to_nodeset_quad(2) = -2
        new_edgeset_to_nodeset_quad(3) = 1
        ' FE_OK means the curve was found. Any other result writes nothing.
        If feCurve.Get(load_geom.geomID) = femap.zReturnCode.FE_OK Then
            ' nnodes receives the count of elements with a face on the curve and elems their IDs;
            ' a count of zero means the loop writes nothing.
            eflag = feCurve.ElementsWithFaces(nnodes, elems)
            ' nodeo receives the IDs of the nodes on the curve; every edge test below searches it
            ' with Array.IndexOf.
            nflag = feCurve.Nodes(True, True, jface, nodeo)
            ' Both queries must succeed; if either fails the element list is ignored and nothing
            ' is written.
            If (eflag = femap.zReturnCode.FE_OK) And (nflag = femap.zReturnCode.FE_OK) Then
                For i = 0 To nnodes - 1
                    feElem.Get(elems(i))
                    ' group_id comes from a two-dimensional lookup: the row is the position of the
                    ' element's propID in prop_id and the column is its topology value.
                    group_id = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)
                    ' nface receives the normal of face 1; only its first component is read below,
                    ' in an exact comparison with -1.
                    feElem.GetFaceNormal(1, nface)
                    sortface = feElem.Prop().type
                    ' The codes are reset for each element because the property-type branch below
                    ' overwrites them; without the reset, one element's codes would carry over to
                    ' the next.
                    new_edgeset_to_nodeset_triangle(0) = 2
                    new_edgeset_to_nodeset_triangle(1) = -1
                    new_edgeset_to_nodeset_triangle(2) = -2
                    new_edgeset_to_nodeset_quad(0) = 2
                    new_edgeset_to_nodeset_quad(2) = -2
                    ' For these property types the codes depend on the face-1 normal. Example: a
                    ' triangle of type 20 whose normal has first component exactly -1 gets codes
                    ' 1, 3, 2, so its edge 0-1 is written as 1. Any other normal gives 3, 1, 2 and
                    ' leaves the quad codes at their defaults.
                    If (sortface = 19) Or (sortface = 20) Or (sortface = 23) Or (sortface = 24) Then
                        If nface(0) = -1 Then
                            new_edgeset_to_nodeset_triangle(0) = 1
                            new_edgeset_to_nodeset_triangle(1) = 3
                            new_edgeset_to_nodeset_triangle(2) = 2
                            new_edgeset_to_nodeset_quad(0) = -2
                            new_edgeset_to_nodeset_quad(2) = 2
                        Else
                            new_edgeset_to_nodeset_triangle(0) = 3
                            new_edgeset_to_nodeset_triangle(1) = 1
                            new_edgeset_to_nodeset_triangle(2) = 2
                        End If
                    End If
                    ' Cleared before the next element so that no normal from this element remains
                    ' in nface.
                    nface = Nothing
                    Select Case feElem.topology
                        Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6
                            '/////////edge
                            If (Array.IndexOf(nodeo, feElem(0)) >= 0) And (Array.IndexOf(nodeo, feElem(1)) >= 0) Then
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_edgeset_to_nodeset_triangle(0), elems(i), group_id)
                            End If
                            If (Array.IndexOf(nodeo, feElem(1)) >= 0) And (Array.IndexOf(nodeo, feElem(2)) >= 0) Then
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_edgeset_to_nodeset_triangle(1), elems(i), group_id)
                            End If
                            If (Array.IndexOf(nodeo, feElem(2)) >= 0) And (Array.IndexOf(nodeo, feElem(0)) >= 0) Then
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_edgeset_to_nodeset_triangle(2), elems(i), group_id)
                            End If
                        Case femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8
                            ' Quad edges are tested in the same ring order; with the default
                            ' codes, edge 0-1 writes 2, 1-2 writes -1, 2-3 writes -2 and 3-0
                            ' writes 1.
                            If (Array.IndexOf(nodeo, feElem(0)) >= 0) And (Array.IndexOf(nodeo, feElem(1)) >= 0) Then
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_edgeset_to_nodeset_quad(0), elems(i), group_id)
                            End If
                            If (Array.IndexOf(nodeo, feElem(1)) >= 0) And (Array.IndexOf(nodeo, feElem(2)) >= 0) Then
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_edgeset_to_nodeset_quad(1), elems(i), group_id)
                            End If
                            If (Array.IndexOf(nodeo, feElem(2)) >= 0) And (Array.IndexOf(nodeo, feElem(3)) >= 0) Then
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_edgeset_to_nodeset_quad(2), elems(i), group_id)
                            End If
                            If (Array.IndexOf(nodeo, feElem(3)) >= 0) And (Array.IndexOf(nodeo, feElem(0)) >= 0) Then
                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_edgeset_to_nodeset_quad(3), elems(i), group_id)
                            End If
                    End Select
                Next i
            End If
        End If

    End Sub


    ''' <summary>
    ''' Writes one line for each element face that lies on the surface. The side code is chosen by
    ''' the face number the query reports and by the element's topology. Elements of any other
    ''' topology are skipped without output.
    ''' </summary>
    Public Sub surface_faceset(load_geom As Object, prop_topo As Object, prop_id As Object)
        'Considering the MELVAREL element formulation, we use triangular or tetrahedral surface elements at surface and quadrilateral element faces for the 3D analysis
        '1Jtrianguladinanodeset.jpg
        '2Jquadradinanodeset.jpg
        '3Jtetraadinanodeset.jpg
        '4Jbirckadinanodeset.jpg
        '5Jwedgeadinanodeset.jpg
        Dim feSurface As femap.Surface = App.feSurface
        Dim feElem As femap.Elem = App.feElem
        Dim group_id As Integer
        Dim i As Integer
        Dim eflag As Integer
        Dim nnodes As Integer
        Dim elems As Object = Nothing
        Dim nodes As Object = Nothing
        ' These side-code tables are indexed by face number minus one and sized to each shape:
        ' five entries for triangles, six for quads and bricks, four for tetras and five for
        ' wedges. The triangle and wedge tables hold the same values, as do the quad and brick
        ' tables.
        Dim new_faceset_to_nodeset_surface(4) As Integer
        Dim new_faceset_to_nodeset_volume(3) As Integer
        Dim new_faceset_to_nodeset_quad(5) As Integer
        Dim new_faceset_to_nodeset_6face(5) As Integer
        Dim new_faceset_to_nodeset_5face(4) As Integer
        new_faceset_to_nodeset_surface(0) = -3
        new_faceset_to_nodeset_surface(1) = 3
        new_faceset_to_nodeset_surface(2) = 2
        new_faceset_to_nodeset_surface(3) = -1
        new_faceset_to_nodeset_surface(4) = -2
        new_faceset_to_nodeset_quad(0) = -3
        new_faceset_to_nodeset_quad(1) = 3
        new_faceset_to_nodeset_quad(2) = 2
        new_faceset_to_nodeset_quad(3) = -1
        new_faceset_to_nodeset_quad(4) = -2
        new_faceset_to_nodeset_quad(5) = 1
        new_faceset_to_nodeset_volume(0) = 4
        new_faceset_to_nodeset_volume(1) = 3
        new_faceset_to_nodeset_volume(2) = 1
        new_faceset_to_nodeset_volume(3) = 2
        new_faceset_to_nodeset_6face(0) = -3
        new_faceset_to_nodeset_6face(1) = 3
        new_faceset_to_nodeset_6face(2) = 2
        new_faceset_to_nodeset_6face(3) = -1
        new_faceset_to_nodeset_6face(4) = -2
        new_faceset_to_nodeset_6face(5) = 1
        new_faceset_to_nodeset_5face(0) = -3
        new_faceset_to_nodeset_5face(1) = 3
        new_faceset_to_nodeset_5face(2) = 2
        new_faceset_to_nodeset_5face(3) = -1
        new_faceset_to_nodeset_5face(4) = -2
        If feSurface.Get(load_geom.geomID) = femap.zReturnCode.FE_OK Then
            ' elems receives the element IDs and nodes the matching face number of each, both
            ' indexed like the loop counter; nnodes is their count.
            eflag = feSurface.ElementFaces(True, True, False, nnodes, elems, nodes)
            If (eflag = femap.zReturnCode.FE_OK) Then
                For i = 0 To nnodes - 1
                    feElem.Get(elems(i))

                    group_id = prop_topo(prop_id.IndexOf(feElem.propID), feElem.topology)
                    Select Case feElem.topology
                        Case femap.zTopologyType.FTO_TRIA3, femap.zTopologyType.FTO_TRIA6
                            ' Face numbers are one-based, so face n reads entry n-1. Example: a
                            ' triangle reported on face 3 writes code 2. A face number beyond the
                            ' table raises an IndexOutOfRangeException.
                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_faceset_to_nodeset_surface(nodes(i) - 1), elems(i), group_id)
                        Case femap.zTopologyType.FTO_QUAD4, femap.zTopologyType.FTO_QUAD8
                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_faceset_to_nodeset_quad(nodes(i) - 1), elems(i), group_id)
                        Case femap.zTopologyType.FTO_TETRA4, femap.zTopologyType.FTO_TETRA10
                            ' Example: tetra face 1 writes 4 and face 4 writes 2.
                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_faceset_to_nodeset_volume(nodes(i) - 1), elems(i), group_id)
                        Case femap.zTopologyType.FTO_WEDGE6, femap.zTopologyType.FTO_WEDGE15
                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_faceset_to_nodeset_5face(nodes(i) - 1), elems(i), group_id)
                        Case femap.zTopologyType.FTO_BRICK8, femap.zTopologyType.FTO_BRICK20
                            ' Example: brick face 6 writes 1, and wedge face 4 writes -1.
                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", new_faceset_to_nodeset_6face(nodes(i) - 1), elems(i), group_id)
                        Case Else

                    End Select
                Next i
            End If
            elems = Nothing
            nodes = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Writes a temperature load as a node set followed by one LOAD TEMPERATURE line. The magnitude
    ''' and function come from the first load record only, so every node in the set gets that one
    ''' temperature.
    ''' </summary>
    Public Sub LoadDef_Case09(load_def As Object, load_func_array As Object, ByRef nodeset As Object, load_nodetemp As Object, load_nodetemp_nodeset As Object, load_nodetemp_func As Object)
        '09 TEMPERATURE 温度模型

        Dim load_nodetemp_temp As Double
        Dim loc_func As Integer
        Dim firstRecord As Boolean
        Dim load_nodetemp_feature As femap.LoadNTemp = App.feLoadNTemp
        firstRecord = True
        ' The loop runs until NextLoad returns false, with load_nodetemp_feature holding the
        ' current record on each pass.
        While load_def.NextLoad(load_nodetemp_feature)
            ' The header is written only once a record exists. With no records, no NODESET line
            ' appears, but the closing '*' and the LOAD line are still written with magnitude 0,
            ' and the function list gets 1.
            If firstRecord Then
                w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
                w.WriteLine("*")
                load_nodetemp_temp = load_nodetemp_feature.temp
                loc_func = load_nodetemp_feature.Function
                firstRecord = False
            End If
            ' Writes one line per record, with the record ID right-aligned in 12 columns.
            w.WriteLine("{0,12:d}", load_nodetemp_feature.ID)
        End While
        w.WriteLine("*")
        firstRecord = True
        ' Only a positive function number is registered in load_func_array; zero stays out.
        If loc_func > 0 Then
            load_func_array.Add(loc_func)
        End If
        w.WriteLine("LOAD TEMPERATURE NAME=" & load_def.ID & " MAGNITUD=" & load_nodetemp_temp)
        w.WriteLine("*")
        load_nodetemp.Add(load_def.ID)
        load_nodetemp_nodeset.Add(nodeset)
        ' The stored function is one above the load's: no function (0) stores 1, and function 4
        ' stores 5.
        load_nodetemp_func.Add(loc_func + 1)
        ' nodeset is ByRef, so the caller sees the next set number; the value appended above is
        ' the one written in this call's header.
        nodeset = nodeset + 1
    End Sub

    ''' <summary>
    ''' Writes a nodal heat-flow load as a node set of mesh IDs followed by one LOAD NODAL-HEATFLOW
    ''' line.
    ''' </summary>
    Public Sub LoadDef_Case10(load_def As Object, load_func_array As Object, load_heatflux_concentrated As Object, ByRef nodeset As Object, load_heatflux_concentrated_nodeset As Object, load_heatflux_concentrated_func As Object)
        '10 Nodal Heat Flux 热流
        '启碛隣pproach Volumetric Heat Source.pdf
        'GL Output Technical Reference
        'H1-2-stjMAJOR-LOADS-QUASI-STATIC-json-M_p_set_pageNum_104.html#_bookmark207_LOAD-NODAL-HEATFLOW
        Dim load_heatflux_concentrated_feature As femap.LoadMesh = App.feLoadMesh
        Dim loc_heatflow As Double
        Dim loc_func As Integer

        ' Unlike LoadDef_Case09, the header is written before any record is read, with no '*'
        ' after it. The set number is recorded and advanced even when there are no records.
        w.WriteLine("NODESET NAME=" & nodeset & " OPTION=NODE")
        load_heatflux_concentrated_nodeset.Add(nodeset)
        nodeset = nodeset + 1
        ' Heat flux and function are overwritten for each record, so the LOAD line carries the
        ' last record's values; with no records they stay 0.
        While load_def.NextLoad(load_heatflux_concentrated_feature)
            w.WriteLine("{0,12:d}", load_heatflux_concentrated_feature.meshID)
            loc_heatflow = load_heatflux_concentrated_feature.HeatFlux
            loc_func = load_heatflux_concentrated_feature.LoadFunction
        End While
        w.WriteLine("*")
        If loc_func > 0 Then
            load_func_array.Add(loc_func)
        End If
        ' The Double is joined with &, so its text follows the current culture's number format.
        w.WriteLine("LOAD NODAL-HEATFLOW NAME=" & load_def.ID & "  MAGNITUDE=" & loc_heatflow)
        w.WriteLine("*")
        load_heatflux_concentrated.Add(load_def.ID)
        ' As in LoadDef_Case09, the stored function is one above the load's, so 0 becomes 1.
        load_heatflux_concentrated_func.Add(loc_func + 1)
    End Sub

End Module
