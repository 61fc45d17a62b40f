' Writes one connection region into the Melvarel input file as contact data, in one of two forms.
' A region that IsRigidType does not report as rigid is written once as an ELFACESET of element
' faces, followed by a CONTACT-ELEMSET that refers to that set. Later calls for the same region
' write only the CONTACT-ELEMSET, using the set number remembered in contact_elemset_id. A rigid
' region is written as a CONTACT-FACENODES block that lists the node IDs of each face. Both forms
' walk the region's contact list: surface entries are expanded into their element faces through a
' surface object, element entries are taken directly, and property type and topology then choose
' the face code or node order. The caller owns the elfaceset counter and the contact_elemset_id
' array, and this routine updates both by reference.
Partial Module MelvarelConnections

    ''' <summary>
    ''' connection_region_id is looked up in connection_region_array, and its position there indexes
    ''' contact_elemset_id, so the two arrays must be parallel. elem is one element object, reloaded
    ''' with Get for every face. prop_id and prop_topo turn an element's property ID and topology
    ''' into the third column of each ELFACESET line. elfaceset is the next set number to hand out,
    ''' and it advances only when a new set is written.
    ''' </summary>
    Sub connection_region_output(ByVal connection_region_id, ByVal elem, ByVal prop_topo, ByVal prop_id, ByRef elfaceset, ByVal connection_region_array, ByRef contact_elemset_id)
        'write a connection region to the Melvarel input file

        Dim crgn As femap.ConnectionRegion
        crgn = App.feConnectionRegion
        Dim outside_surface As femap.Surface, ncom
        Dim elfaces, ent, fcs, xyz_array, surf
        Dim surf_cnt As Integer, i As Integer, j As Integer, pos As Integer
        Dim efcid
        ' These late-bound variables start as Nothing and are filled through the ByRef arguments
        ' of the GetContactList, ElementFaces and GetFaceNodes calls below.
        ncom = Nothing
        surf = Nothing
        ent = Nothing
        fcs = Nothing
        xyz_array = Nothing
        ' A single surface object is reused for every surface entry, and each entry reloads it
        ' with Get.
        outside_surface = App.feSurface
        elfaces = Nothing
        efcid = Nothing
        ' Face-code table for solid topologies 6 and 10, indexed by face number minus one. Face 1
        ' gives 4, face 2 gives 3, face 3 gives 1 and face 4 gives 2, so the table holds only for
        ' face numbers 1 to 4.
        Dim estop() As Integer = {4, 3, 1, 2}
        ' Six-entry face-code table for solid topologies 8 and 12. For example, face 1 gives -3
        ' and face 6 gives 1.
        Dim tetstopadj() As Integer = {-3, 3, 2, -1, -2, 1}
        ' Five-entry face-code table for solid topologies 7 and 11. Its values equal the first
        ' five of tetstopadj, so face 4 gives -1 and face 5 gives -2.
        Dim tetstop() As Integer = {-3, 3, 2, -1, -2}
        ' Numbers the entries of the CONTACT-FACENODES block. It restarts at 1 on every call and
        ' advances only when a face line is actually written.
        Dim elemcnt As Integer = 1
        ' Loads the region, and its ID, title and contact list are then read from crgn.
        crgn.Get(connection_region_id)
        ' A return of FE_FAIL selects the element-face output, and any other return selects the
        ' face-node output in the Else part.
        If crgn.IsRigidType() = femap.zReturnCode.FE_FAIL Then

            ' Array.IndexOf returns -1 when the ID is not in the array, and in that case the
            ' routine reports an error and writes nothing.
            pos = Array.IndexOf(connection_region_array, connection_region_id)
            If (pos < 0) Then
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Connection region " & connection_region_id & " does not exist.")
                Exit Sub
            End If
            ' A positive entry means this region has not yet been written as an element-face set.
            ' After the set is written the entry is stored negated, so a repeat call for the same
            ' region falls to the Else branch and only refers back to the set.
            If (contact_elemset_id(pos) > 0) Then

                ' The set takes the current elfaceset number as its name, and the region title in
                ' single quotes as its description.
                w.WriteLine("ELFACESET NAME=" & elfaceset & " OPTION=ELFACE" & " DESCRIPTION=" & "'" & crgn.title & "'")
                w.WriteLine("*")
                ' Fills parallel arrays indexed 0 to ncom-1: surf gives each entry's type code,
                ' ent the ID passed to Get, fcs a face or side value, and xyz_array a value tested
                ' before element entries are written.
                crgn.GetContactList(ncom, surf, ent, fcs, xyz_array)

                For i = 0 To ncom - 1
                    ' Entries with type code 5 are loaded as surfaces and expanded to element
                    ' faces, entries with code 8 are loaded as elements, and any other code is
                    ' reported and skipped.
                    Select Case surf(i)
                        Case 5
                            If (outside_surface.Get(ent(i)) = femap.zReturnCode.FE_OK) Then

                                ' Returns surf_cnt element IDs in elfaces and the matching face
                                ' number of each in efcid. The solid branches below take their
                                ' face code from efcid, while shell branches still take their sign
                                ' from fcs(i) of the surface entry.
                                If (outside_surface.ElementFaces(True, True, True, surf_cnt, elfaces, efcid) = femap.zReturnCode.FE_OK) Then
                                    'write element connection as elface do
                                    For j = 0 To surf_cnt - 1
                                        elem.Get(elfaces(j))
                                        ' Property types 13/14 and 17/18 go through identical
                                        ' code, types 25/26 use the face-code tables, and any
                                        ' other type logs the error and the loop moves on to the
                                        ' next face.
                                        Select Case elem.Prop.type
                                            Case 13, 14
                                                Select Case elem.topology
                                                    Case 2, 3, 4, 5
                                                        ' An fcs value of 1 writes code 3, and a value of 2
                                                        ' writes -3. Values 3 to 6 hit an empty case, as do
                                                        ' topologies outside 2 to 5, so such faces produce
                                                        ' no line.
                                                        Select Case fcs(i)
                                                            Case 1
                                                                ' Each line holds the face code, the element ID and
                                                                ' the prop_topo value. That value sits at the row of
                                                                ' the element's property within prop_id and at the
                                                                ' column given by the topology, and each field is
                                                                ' right-aligned in 12 characters.
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3 ", elfaces(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                            Case 2
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-3 ", elfaces(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                            Case 3, 4, 5, 6
                                                        End Select
                                                End Select
                                            Case 17, 18
                                                Select Case elem.topology
                                                    Case 2, 3, 4, 5
                                                        Select Case fcs(i)
                                                            Case 1
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3 ", elfaces(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                            Case 2
                                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-3 ", elfaces(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                            Case 3, 4, 5, 6
                                                        End Select
                                                End Select
                                            Case 25, 26
                                                Select Case elem.topology
                                                    Case 6, 10
                                                        ' Example: efcid(j) = 2 reads estop(1), which writes
                                                        ' face code 3.
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", estop(efcid(j) - 1), elfaces(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                    Case 7, 11
                                                        ' Example: efcid(j) = 4 reads tetstop(3), which
                                                        ' writes face code -1.
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", tetstop(efcid(j) - 1), elfaces(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                    Case 8, 12
                                                        ' Example: efcid(j) = 6 reads tetstopadj(5), which
                                                        ' writes face code 1.
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", tetstopadj(efcid(j) - 1), elfaces(j), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                End Select
                                            ' The message is logged once per face, so a surface
                                            ' meshed with unsupported elements logs it many times.
                                            Case Else
                                                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Only 3-D contact with membrane, plate and 3-D solid elements is supported.")
                                        End Select

                                    Next j
                                    ' Clears both output arrays once this surface's faces are
                                    ' written, before the next surface entry fills them again.
                                    elfaces = Nothing
                                    efcid = Nothing
                                End If
                            End If
                        Case 8
                            ' Hex turns the value into hexadecimal text, and only values whose
                            ' last hex digit is 0, meaning multiples of 16, are written. For
                            ' example, 32 gives "20" and is written, while 33 gives "21" and is
                            ' skipped without a message.
                            If (Microsoft.VisualBasic.Right(Hex(xyz_array(i)), 1) = "0") Then
                                ' An element entry carries its own face in fcs(i), so the solid
                                ' branches below index the face tables with fcs(i) instead of with
                                ' efcid.
                                elem.Get(ent(i))
                                Select Case elem.Prop.type
                                    Case 13, 14
                                        Select Case elem.topology
                                            Case 2, 3, 4, 5
                                                Select Case fcs(i)
                                                    Case 1
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3 ", ent(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                    Case 2
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-3 ", ent(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                    Case 3, 4, 5, 6
                                                End Select
                                        End Select
                                    Case 17, 18
                                        Select Case elem.topology
                                            Case 2, 3, 4, 5
                                                Select Case fcs(i)
                                                    Case 1
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "3 ", ent(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                    Case 2
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", "-3 ", ent(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                                    Case 3, 4, 5, 6
                                                End Select
                                        End Select
                                    Case 25, 26
                                        Select Case elem.topology
                                            Case 6, 10
                                                ' Example: fcs(i) = 3 reads estop(2), which writes
                                                ' face code 1.
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", estop(fcs(i) - 1), ent(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                            Case 7, 11
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", tetstop(fcs(i) - 1), ent(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                            Case 8, 12
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", tetstopadj(fcs(i) - 1), ent(i), prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                                        End Select
                                    Case Else
                                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Only 3-D contact with membrane, plate and 3-D solid elements is supported.")
                                End Select

                            End If
                        ' Type codes other than 5 and 8 are reported once per entry, and the entry
                        ' adds nothing to the set.
                        Case Else
                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Only 3-D contact with membrane, plate and 3-D solid elements is supported.")
                    End Select
                Next i

                ' Closes the face list of the ELFACESET before the contact set that refers to it
                ' is written.
                w.WriteLine("*")

                ' Stores the used set number negated. With elfaceset = 7 the entry becomes -7, and
                ' a later call writes 7 from the Else branch.
                contact_elemset_id(pos) = -elfaceset
                ' The contact set is named by the region ID, and its single data line names set
                ' elfaceset followed by 1.
                w.WriteLine("CONTACT-ELEMSET NAME=" & crgn.ID & " DESCRIPTION=" & "'" & crgn.title & "'")
                w.WriteLine("@CLEAR")
                w.WriteLine(elfaceset & " " & "1")
                w.WriteLine("@")
                w.WriteLine("*")
                ' The counter advances only here, so sets get consecutive numbers across calls and
                ' a region that was already written uses no new number.
                elfaceset = elfaceset + 1

                ' Clears the contact-list arrays once the region is fully written.
                ncom = Nothing
                surf = Nothing
                ent = Nothing
                fcs = Nothing
                xyz_array = Nothing
            Else
                ' Reuses the set written by an earlier call for this region. Negating the stored
                ' value turns -7 back into 7.
                w.WriteLine("CONTACT-ELEMSET NAME=" & crgn.ID & " DESCRIPTION=" & "'" & crgn.title & "'")
                w.WriteLine("@CLEAR")
                w.WriteLine((-contact_elemset_id(pos)) & " " & "1")
                w.WriteLine("@")
                w.WriteLine("*")
            End If

        Else
            ' The face-node block is named by the region ID and holds one numbered entry per
            ' written face.
            w.WriteLine("CONTACT-FACENODES NAME=" & crgn.ID)
            w.WriteLine("*")

            crgn.GetContactList(ncom, surf, ent, fcs, xyz_array)

            Dim face_nodes
            face_nodes = Nothing
            ' Dispatches on type code the same way as the element-face path, but each face is
            ' written as its node IDs and numbered with elemcnt.
            For i = 0 To ncom - 1
                Select Case surf(i)
                    Case 5
                        If (outside_surface.Get(ent(i)) = femap.zReturnCode.FE_OK) Then

                            ' Each returned element face is written with the node order chosen by
                            ' its property type, its topology and fcs(i) of the surface entry.
                            If (outside_surface.ElementFaces(True, True, True, surf_cnt, elfaces, efcid) = femap.zReturnCode.FE_OK) Then
                                'write element connection as elface do
                                For j = 0 To surf_cnt - 1
                                    elem.Get(elfaces(j))
                                    ' Fills face_nodes with the node IDs of face efcid(j) of the
                                    ' element. Indices up to 7 are read below, so eight-node faces
                                    ' are expected for some topologies.
                                    elem.GetFaceNodes(efcid(j), face_nodes)
                                    Select Case elem.Prop.type
                                        Case 13, 14
                                            Select Case elem.topology
                                                ' Topology 2 has three face nodes, padded to four by
                                                ' repeating the first. Nodes 11, 12, 13 write as 11
                                                ' 12 13 11 when fcs is 1, and as 11 13 12 11
                                                ' otherwise, which reverses the direction around the
                                                ' face.
                                                Case 2
                                                    If (fcs(i) = 1) Then
                                                        ' A one-line entry holds the counter and four node
                                                        ' IDs, each right-aligned in 12 characters.
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                                    Else
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(2), face_nodes(1), face_nodes(0))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                ' Topology 3 uses six face nodes over two lines, and
                                                ' the trailing comma on each non-final line
                                                ' continues the entry. Both groups of three are
                                                ' padded to four. When fcs is not 1 the first group
                                                ' becomes 0,2,1,0 and the second 5,4,3,5.
                                                Case 3
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(3), face_nodes(4), face_nodes(5), face_nodes(3))
                                                    Else
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(2), face_nodes(1), face_nodes(0))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(5), face_nodes(4), face_nodes(3), face_nodes(5))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                ' Topology 4 has four face nodes. Any fcs other than
                                                ' 1 writes them as 0,3,2,1, which keeps node 0 first
                                                ' and reverses the rest.
                                                Case 4
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                                    Else
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(3), face_nodes(2), face_nodes(1))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                ' Topology 5 writes eight face nodes as two rows of
                                                ' four, and the reversed form writes 0,3,2,1 and
                                                ' 7,6,5,4.
                                                Case 5
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(4), face_nodes(5), face_nodes(6), face_nodes(7))
                                                    Else
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(3), face_nodes(2), face_nodes(1))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(7), face_nodes(6), face_nodes(5), face_nodes(4))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                            End Select
                                        ' Property types 17/18 produce exactly the same entries as
                                        ' types 13/14.
                                        Case 17, 18
                                            Select Case elem.topology
                                                Case 2
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                                    Else
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(2), face_nodes(1), face_nodes(0))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                Case 3
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(3), face_nodes(4), face_nodes(5), face_nodes(3))
                                                    Else
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(2), face_nodes(1), face_nodes(0))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(5), face_nodes(4), face_nodes(3), face_nodes(5))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                Case 4
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                                    Else
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(3), face_nodes(2), face_nodes(1))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                Case 5
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(4), face_nodes(5), face_nodes(6), face_nodes(7))
                                                    Else
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(3), face_nodes(2), face_nodes(1))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(7), face_nodes(6), face_nodes(5), face_nodes(4))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                            End Select
                                        ' For solids, topologies 6 and 10 give triangular faces of
                                        ' 3 or 6 nodes, and 8 and 12 give four-sided faces of 4 or
                                        ' 8 nodes. Topologies 7 and 11 can give either shape, and
                                        ' the node list returned decides which.
                                        Case 25, 26
                                            Select Case elem.topology
                                                Case 6
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                                    Else
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(2), face_nodes(1), face_nodes(0))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                Case 10
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(3), face_nodes(4), face_nodes(5), face_nodes(3))
                                                    Else
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(2), face_nodes(1), face_nodes(0))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(5), face_nodes(4), face_nodes(3), face_nodes(5))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                Case 7
                                                    ' A zero in face_nodes(3) means the face has three
                                                    ' nodes, so it is written padded as a triangle, and
                                                    ' otherwise the four-node form is used.
                                                    If (face_nodes(3) = 0) Then
                                                        If (fcs(i) = 1) Then
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                                        Else
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(2), face_nodes(1), face_nodes(0))
                                                        End If
                                                    Else
                                                        If (fcs(i) = 1) Then
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                                        Else
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(3), face_nodes(2), face_nodes(1))
                                                        End If
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                Case 11
                                                    ' A zero in face_nodes(6) selects the six-node
                                                    ' triangular form, and otherwise all eight nodes are
                                                    ' written.
                                                    If (face_nodes(6) = 0) Then
                                                        If (fcs(i) = 1) Then
                                                            w.WriteLine("{0,12:d},", elemcnt)
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(3), face_nodes(4), face_nodes(5), face_nodes(3))
                                                        Else
                                                            w.WriteLine("{0,12:d},", elemcnt)
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(2), face_nodes(1), face_nodes(0))
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(5), face_nodes(4), face_nodes(3), face_nodes(5))
                                                        End If
                                                    Else
                                                        If (fcs(i) = 1) Then
                                                            w.WriteLine("{0,12:d},", elemcnt)
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(4), face_nodes(5), face_nodes(6), face_nodes(7))
                                                        Else
                                                            w.WriteLine("{0,12:d},", elemcnt)
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(3), face_nodes(2), face_nodes(1))
                                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(7), face_nodes(6), face_nodes(5), face_nodes(4))
                                                        End If
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                Case 8
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                                    Else
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(3), face_nodes(2), face_nodes(1))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                                Case 12
                                                    If (fcs(i) = 1) Then
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(4), face_nodes(5), face_nodes(6), face_nodes(7))
                                                    Else
                                                        w.WriteLine("{0,12:d},", elemcnt)
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(3), face_nodes(2), face_nodes(1))
                                                        w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(7), face_nodes(6), face_nodes(5), face_nodes(4))
                                                    End If
                                                    elemcnt = elemcnt + 1
                                            End Select
                                        ' Faces that are not written leave elemcnt unchanged, so
                                        ' entry numbers stay consecutive over the faces actually
                                        ' written.
                                        Case Else
                                            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Only 3-D contact with membrane, plate and 3-D solid elements is supported.")
                                    End Select
                                    ' Cleared after every face, so the next GetFaceNodes call
                                    ' starts from an empty variable.
                                    face_nodes = Nothing

                                Next j
                            End If
                            ' These arrays are cleared whether or not ElementFaces succeeded.
                            elfaces = Nothing
                            efcid = Nothing
                        End If
                    Case 8
                        ' Applies the same multiple-of-16 filter as the element-face path, so for
                        ' example a value of 48 ("30") is written and 50 ("32") is skipped.
                        If (Microsoft.VisualBasic.Right(Hex(xyz_array(i)), 1) = "0") Then
                            elem.Get(ent(i))
                            ' For element entries, fcs(i) itself is the face number passed to
                            ' GetFaceNodes.
                            elem.GetFaceNodes(fcs(i), face_nodes)
                            Select Case elem.Prop.type
                                Case 13, 14
                                    Select Case elem.topology
                                        ' Element entries are always written in the order
                                        ' GetFaceNodes returns. Unlike surface entries, fcs is
                                        ' never used here to reverse the nodes.
                                        Case 2
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                            elemcnt = elemcnt + 1
                                        Case 3
                                            w.WriteLine("{0,12:d},", elemcnt)
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(3), face_nodes(4), face_nodes(5), face_nodes(3))
                                            elemcnt = elemcnt + 1
                                        Case 4
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                            elemcnt = elemcnt + 1
                                        Case 5
                                            w.WriteLine("{0,12:d},", elemcnt)
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(4), face_nodes(5), face_nodes(6), face_nodes(7))
                                            elemcnt = elemcnt + 1
                                    End Select
                                Case 17, 18
                                    Select Case elem.topology
                                        Case 2
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                            elemcnt = elemcnt + 1
                                        Case 3
                                            w.WriteLine("{0,12:d},", elemcnt)
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(3), face_nodes(4), face_nodes(5), face_nodes(3))
                                            elemcnt = elemcnt + 1
                                        Case 4
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                            elemcnt = elemcnt + 1
                                        Case 5
                                            w.WriteLine("{0,12:d},", elemcnt)
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(4), face_nodes(5), face_nodes(6), face_nodes(7))
                                            elemcnt = elemcnt + 1
                                    End Select
                                Case 25, 26
                                    Select Case elem.topology
                                        Case 6
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                            elemcnt = elemcnt + 1
                                        Case 10
                                            w.WriteLine("{0,12:d},", elemcnt)
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(3), face_nodes(4), face_nodes(5), face_nodes(3))
                                            elemcnt = elemcnt + 1
                                        Case 7
                                            ' Uses the same three-or-four node test as the surface
                                            ' path, without reversal.
                                            If (face_nodes(3) = 0) Then
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                            Else
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                            End If
                                            elemcnt = elemcnt + 1
                                        Case 11
                                            If (face_nodes(6) = 0) Then
                                                w.WriteLine("{0,12:d},", elemcnt)
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(0))
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(3), face_nodes(4), face_nodes(5), face_nodes(3))
                                            Else
                                                w.WriteLine("{0,12:d},", elemcnt)
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(4), face_nodes(5), face_nodes(6), face_nodes(7))
                                            End If
                                            elemcnt = elemcnt + 1
                                        Case 8
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elemcnt, face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                            elemcnt = elemcnt + 1
                                        Case 12
                                            w.WriteLine("{0,12:d},", elemcnt)
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d},", face_nodes(0), face_nodes(1), face_nodes(2), face_nodes(3))
                                            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", face_nodes(4), face_nodes(5), face_nodes(6), face_nodes(7))
                                            elemcnt = elemcnt + 1
                                    End Select
                                Case Else
                                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Only 3-D contact with membrane, plate and 3-D solid elements is supported.")
                            End Select
                            face_nodes = Nothing
                        End If
                    ' Unsupported type codes are reported, and no entry number is used for them.
                    Case Else
                        App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Only 3-D contact with membrane, plate and 3-D solid elements is supported.")
                End Select
            Next i

            ' Ends the face-node block and clears the contact-list arrays.
            w.WriteLine("*")
            ncom = Nothing
            surf = Nothing
            ent = Nothing
            fcs = Nothing
            xyz_array = Nothing

        End If
    End Sub
End Module
