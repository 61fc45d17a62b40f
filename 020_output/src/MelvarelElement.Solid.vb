Option Strict Off
Option Explicit On
Imports System.Math
Partial Module MelvarelElement

    ''' <summary>
    ''' Called once per property. EG, elementset and elem_id are counters shared with the caller;
    ''' each is advanced here only when its output is written. elem_nodes holds 20 node slots per
    ''' element, indexed by element position.
    ''' </summary>
    Public Sub ELEM25_Solid(ByVal prop As Object, ByVal numElem As Object, ByVal elem_entID As Object, ByVal elem_nodes As Object, ByVal elem_topology As Object, ByVal rigid_contact As Object, ByVal status As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByRef elementset As Object, ByRef elem_id As Object, ByRef EG As Object)
        '=============================================
        'ELEM25-Tetrahedron
        'ELEM26-Brick
        'ELEM27-Wedge
        'bolt_apply_to = femap block prop id
        'Subroutine is run once per prop.
        'Note only FEMAP solid element topology must match ELEM25, 26 or 27
        'SOLID MIXED is not supported in Melvarel
        'Elements listed in rigid_contact are skipped
        '=============================================
        'Define some variables
        Dim theElem As femap.Elem
        ' The material object is read twice: once for the gasket subtype and once for the element
        ' set type.
        Dim theMatl As femap.Matl
        Dim theCSys As femap.CSys
        ' inode is the element's position in elem_entID, elem_topology and elem_nodes, not its
        ' entity id.
        Dim i, inode As Integer
        Dim quad_seq(), quad_seq_tet(), quad_seq_wedge() As Integer
        ' Each name in this Dim gets its own new ArrayList. The lists hold element positions, not
        ' ids.
        Dim tet_id, quad_id, tri_id, penta_id, wedge_id, hex_id As New ArrayList
        Dim k As Integer
        Dim formn0 As Object
        theElem = App.feElem
        theMatl = App.feMatl
        theCSys = App.feCSys
        ' formn0 stays Nothing unless the material type leads to the AXES card.
        formn0 = Nothing
        '-------------------------------------------------
        'Define Melvarel GENERAL solid element sequence
        '-------------------------------------------------
        'Each sequence gives the node positions within the 20-node block of an element in elem_nodes.
        'Repeated positions collapse nodes of a degenerate element.
        '1st order tet/wedge/hex
        Dim corner_seq(3), corner_seq_tet(7), corner_seq_wedge(7) As Integer
        ' Topology 6 writes slots 0, 1, 2 and 4. Slot 3 is never written.
        corner_seq = {0, 1, 2, 4}
        ' Topology 7 writes 8 nodes where slot 4 repeats as node 4 and slot 0 repeats as node 8,
        ' so each face collapses to a triangle.
        corner_seq_tet = {4, 5, 6, 4, 0, 1, 2, 0}
        ' Topology 8 writes slots 4 to 7 before slots 0 to 3.
        corner_seq_wedge = {4, 5, 6, 7, 0, 1, 2, 3}
        '2nd order tet
        quad_seq_tet = {0, 1, 2, 4, 8, 9, 10, 12, 13, 14}
        '2nd order wedge
        quad_seq_wedge = {4, 5, 6, 4, 0, 1, 2, 0, 16, 17, 18, 4, 8, 9, 10, 0, 12, 13, 14, 12}
        '2nd order hex
        quad_seq = {4, 5, 6, 7, 0, 1, 2, 3, 16, 17, 18, 19, 8, 9, 10, 11, 12, 13, 14, 15}
        '-------------------------------------------------
        '-------------------------------------------------
        'Sort element connectivity based on topology
        '-------------------------------------------------
        tet_id.Clear()
        quad_id.Clear()
        tri_id.Clear()
        penta_id.Clear()
        wedge_id.Clear()
        hex_id.Clear()
        ' numElem must not exceed the length of elem_entID or elem_topology.
        For inode = 0 To numElem - 1
            ' Elements whose entity id is listed in rigid_contact are neither written nor counted.
            If rigid_contact.Contains(elem_entID(inode)) = False Then
                ' Topologies other than 6, 7, 8, 10, 11 and 12 are dropped silently. If every
                ' element is dropped, no group is written and EG is not advanced.
                If elem_topology(inode) = 6 Then
                    tet_id.Add(inode)
                ElseIf elem_topology(inode) = 7 Then
                    quad_id.Add(inode)
                ElseIf elem_topology(inode) = 8 Then
                    tri_id.Add(inode)
                ElseIf elem_topology(inode) = 10 Then
                    penta_id.Add(inode)
                ElseIf elem_topology(inode) = 11 Then
                    wedge_id.Add(inode)
                ElseIf elem_topology(inode) = 12 Then
                    hex_id.Add(inode)
                End If
            Else
                'skipped because it contains a rigid body id
            End If
        Next inode
        '-------------------------------------------------
        If (tet_id.Count() <> 0) Or (quad_id.Count() <> 0) Or (tri_id.Count() <> 0) Or (penta_id.Count() <> 0) Or (wedge_id.Count() <> 0) Or (hex_id.Count() <> 0) Then
            'Retrieve material properties from femap
            Dim mattype As String = "NONE"
            ' The material is read before the bolt check, so a property that is both a gasket and
            ' a bolt is written as BOLT.
            theMatl.Get(prop.matlID)
            ' Subtype 505 sets the gasket option. Every other subtype keeps NONE unless a bolt
            ' overrides it.
            If theMatl.subtype = 505 Then mattype = "GASKET-GENERAL" 'Defines a general gasket material
            'Initialize bolt table
            Call melvarel_bolt_settings()
            'See if this block is identified as having a bolt
            Dim bid As Integer = Array.IndexOf(bolt_apply_to, prop.id)
            If bid <> -1 Then
                mattype = "BOLT"
                w.WriteLine("* " & prop.title)
                'Use EGROUP card as read directly by Melvarel-IN
                'Modify egroup card to include DEGEN=UNUSED
                'This handles degenerate elements, whose thickness ELEM25 would otherwise compute as zero.
                w.WriteLine("EGROUP THREEDSOLID NAME=" & EG & " MATERIAL=" & prop.matlID & " DEGEN=UNUSED" & " FORMULATION=" & formulation & ",") 'Use this EG with all element definitions
                ' Each line ending in a comma continues the EGROUP card. The DESCRIPTION line,
                ' which has no trailing comma, ends it.
                w.WriteLine("       OPTION=" & mattype & " TMC-MATERIAL=" & prop.matlID & " BOLT-NUMBER=" & bolt_id(bid) & ",")
                w.WriteLine("       BOLT-PLANE=" & bolt_plane(bid) & " BOLT-LOAD=" & bolt_load_mag(bid) & " BOLT-TOL=" & bolt_tolerance(bid) & ",")
                w.WriteLine("       DESCRIPTION='" & prop.title & "'")
                w.WriteLine("*")
                ' The node lists of all topologies follow under this one group until the closing
                ' "*".
                w.WriteLine("ENODES GROUP=" & EG)
            Else
                'Use EGROUP card as read directly by Melvarel-IN
                w.WriteLine("* " & prop.title)
                'Melvarel supports real element titles added to graphics file.
                'Modify egroup card to include DEGEN=UNUSED
                'This handles degenerate elements, whose thickness ELEM25 would otherwise compute as zero.
                w.WriteLine("EGROUP THREEDSOLID NAME=" & EG & " MATERIAL=" & prop.matlID & " DEGEN=UNUSED" & " FORMULATION=" & formulation & ",") 'Use this EG with all element definitions
                ' Without a bolt the card ends here. DESCRIPTION is quoted so titles with spaces
                ' stay one value.
                w.WriteLine("       OPTION=" & mattype & " TMC-MATERIAL=" & prop.matlID & " DESCRIPTION=" & "'" & prop.title & "'")
                w.WriteLine("*")
                w.WriteLine("ENODES GROUP=" & EG)
            End If
            '--------------------------------------------------------
            'Topology 6 elements: 4 corner nodes
            '--------------------------------------------------------
            If tet_id.Count() <> 0 Then
                ' Each element is written as its id line followed by its node lines.
                For i = 0 To tet_id.Count() - 1
                    'Write each element of this topology
                    inode = CInt(tet_id(i))
                    'Insert Melvarel element /ELEMENT
                    w.WriteLine("{0,12:d},", elem_entID(inode))
                    'Melvarel requires nodes to be listed in the sequence given above
                    For k = 0 To 3
                        ' The node is found at offset inode * 20 + slot. For example, the element
                        ' at position 3 with slot 4 reads elem_nodes(64).
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + corner_seq(k)))
                    Next
                    w.WriteLine("")
                    'Update progress bar status
                    elem_id = elem_id + 1
                    ' elem_id keeps counting across properties. The status bar moves only when the
                    ' new count matches an entry of status.
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    'Send message everytime 1000 elements are processed.
                    If (elem_id Mod 1000) = 0 Then
                        ' This message is raised at every multiple of 1000, counted across all
                        ' properties.
                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                    'End i loop
                Next
                'Label Femap property id as EGROUP id
                prop_topo(prop_id.IndexOf(prop.ID), 6) = EG
            End If
            '--------------------------------------------------------
            'Topology 7 elements: written as 8 nodes with repeated corner nodes
            '--------------------------------------------------------
            If quad_id.Count() <> 0 Then
                For i = 0 To quad_id.Count() - 1
                    'Write each element of this topology
                    inode = CInt(quad_id(i))
                    'Insert Melvarel element /ELEMENT
                    w.WriteLine("{0,12:d},", elem_entID(inode))
                    'Melvarel requires nodes to be listed in the sequence given above
                    For k = 0 To 3
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + corner_seq_tet(k)))
                    Next
                    ' The comma continues the element onto a second line of four nodes.
                    w.WriteLine(",")
                    For k = 4 To 7
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + corner_seq_tet(k)))
                    Next
                    w.WriteLine("")
                    'Update progress bar status
                    elem_id = elem_id + 1
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    'Send message everytime 1000 elements are processed.
                    If (elem_id Mod 1000) = 0 Then
                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                    'End i loop
                Next
                'Label Femap property id as EGROUP id
                prop_topo(prop_id.IndexOf(prop.ID), 7) = EG
            End If
            '--------------------------------------------------------
            'Topology 8 elements: 8 corner nodes
            '--------------------------------------------------------
            If tri_id.Count() <> 0 Then
                For i = 0 To tri_id.Count() - 1
                    'Write each element of this topology
                    inode = CInt(tri_id(i))
                    'Insert Melvarel element /ELEMENT
                    w.WriteLine("{0,12:d},", elem_entID(inode))
                    'Melvarel requires nodes to be listed in the sequence given above
                    For k = 0 To 3
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + corner_seq_wedge(k)))
                    Next
                    w.WriteLine(",")
                    For k = 4 To 7
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + corner_seq_wedge(k)))
                    Next
                    w.WriteLine("")
                    'Update progress bar status
                    elem_id = elem_id + 1
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    'Send message everytime 1000 elements are processed.
                    If (elem_id Mod 1000) = 0 Then
                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                    'End i loop
                Next
                'Label Femap property id as EGROUP id
                prop_topo(prop_id.IndexOf(prop.ID), 8) = EG
            End If
            '--------------------------------------------------------
            'Topology 10 elements: 10 nodes
            '--------------------------------------------------------
            If penta_id.Count() <> 0 Then
                For i = 0 To penta_id.Count() - 1
                    'Write each element of this topology
                    inode = CInt(penta_id(i))
                    'Insert Melvarel element /ELEMENT
                    w.WriteLine("{0,12:d},", elem_entID(inode))
                    'Melvarel requires nodes to be listed in the sequence given above
                    For k = 0 To 4
                        ' A 10-node element is written as two lines of five, the first ending in a
                        ' comma.
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq_tet(k)))
                    Next
                    w.WriteLine(",")
                    For k = 5 To 9
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq_tet(k)))
                    Next
                    w.WriteLine("")
                    'Update progress bar status
                    elem_id = elem_id + 1
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    'Send message everytime 1000 elements are processed.
                    If (elem_id Mod 1000) = 0 Then
                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                    'End i loop
                Next
                'Label Femap property id as EGROUP id
                prop_topo(prop_id.IndexOf(prop.ID), 10) = EG
            End If
            '--------------------------------------------------------
            'Topology 11 elements: written as 20 nodes with repeated nodes
            '--------------------------------------------------------
            If wedge_id.Count() <> 0 Then
                For i = 0 To wedge_id.Count() - 1
                    'Write each element of this topology
                    inode = CInt(wedge_id(i))
                    'Insert Melvarel element /ELEMENT
                    w.WriteLine("{0,12:d},", elem_entID(inode))
                    'Melvarel requires nodes to be listed in the sequence given above
                    For k = 0 To 4
                        ' The 20 repeated slots collapse the element's top face. Slot 4 appears at
                        ' nodes 1, 4 and 12, slot 0 at nodes 5, 8 and 16, and slot 12 at nodes 17
                        ' and 20.
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq_wedge(k)))
                    Next
                    ' A 20-node element is written as four lines of five. Only the last line has
                    ' no trailing comma.
                    w.WriteLine(",")
                    For k = 5 To 9
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq_wedge(k)))
                    Next
                    w.WriteLine(",")
                    For k = 10 To 14
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq_wedge(k)))
                    Next
                    w.WriteLine(",")
                    For k = 15 To 19
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq_wedge(k)))
                    Next
                    w.WriteLine("")
                    'Update progress bar status
                    elem_id = elem_id + 1
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    'Send message everytime 1000 elements are processed.
                    If (elem_id Mod 1000) = 0 Then
                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                    'End i loop
                Next
                'Label Femap property id as EGROUP id
                prop_topo(prop_id.IndexOf(prop.ID), 11) = EG
            End If
            '--------------------------------------------------------
            'Topology 12 elements: 20 nodes
            '--------------------------------------------------------
            If hex_id.Count() <> 0 Then
                For i = 0 To hex_id.Count() - 1
                    'Write each element of this topology
                    inode = CInt(hex_id(i))
                    'Insert Melvarel element /ELEMENT
                    w.WriteLine("{0,12:d},", elem_entID(inode))
                    'Melvarel requires nodes to be listed in the sequence given above
                    For k = 0 To 4
                        ' The 20 hex slots are all distinct. As with topology 8, slots 4 to 7 come
                        ' before slots 0 to 3.
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq(k)))
                    Next
                    w.WriteLine(",")
                    For k = 5 To 9
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq(k)))
                    Next
                    w.WriteLine(",")
                    For k = 10 To 14
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq(k)))
                    Next
                    w.WriteLine(",")
                    For k = 15 To 19
                        w.Write("{0,12:d}", elem_nodes(inode * 20 + quad_seq(k)))
                    Next
                    w.WriteLine("")
                    'Update progress bar status
                    elem_id = elem_id + 1
                    If Array.IndexOf(status, elem_id) >= 0 Then main.App.feAppStatusUpdate(elem_id)
                    'Send message everytime 1000 elements are processed.
                    If (elem_id Mod 1000) = 0 Then
                        App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                    'End i loop
                Next
                'Label Femap property id as EGROUP id
                prop_topo(prop_id.IndexOf(prop.ID), 12) = EG
            End If
            '--------------------------------------------------------
            'Close element grouping
            w.WriteLine("*")
            'Increment EG once the group has been written
            EG = EG + 1
        End If
        '----------------------------------------------------------------------
        'Define elementset and apply it to current femap group
        theMatl.Get(prop.matlID)
        'Define elementset material
        If theMatl.type >= 1 And theMatl.type <= 4 And ((tet_id.Count() <> 0) Or (quad_id.Count() <> 0) Or (tri_id.Count() <> 0) Or (penta_id.Count() <> 0) Or (wedge_id.Count() <> 0) Or (hex_id.Count() <> 0)) Then
            '----------------------------------------------------------------------
            w.WriteLine("ELEMENTSET NAME=" & elementset & " GROUP=" & EG - 1)
            ' The element set points at EG - 1 because EG was already advanced past the group just
            ' closed.
            w.WriteLine("*")
            '----------------------------------------------------------------------
            'Define user coordinate system
            theCSys.Get(prop.refCS)
            ' Only the first six matrix entries are written. Entries 0 to 2 become AX to AZ and
            ' entries 3 to 5 become BX to BZ.
            formn0 = theCSys.matrix
            ' The AXES name is the property's reference coordinate system id, so properties
            ' sharing a system write the same name again.
            w.WriteLine("AXES CONSTANT NAME=" & prop.refCS & ",")
            w.WriteLine("     AX=" & formn0(0) & " AY=" & formn0(1) & " AZ=" & formn0(2) & ",")
            w.WriteLine("     BX=" & formn0(3) & " BY=" & formn0(4) & " BZ=" & formn0(5))
            w.WriteLine("*")
            '----------------------------------------------------------------------
            'SET-AXES settings are dependent on the element set
            w.WriteLine("SET-AXES-MATERIAL ELEMENTSETS")
            'Apply the property's coordinate system to the material of this element set.
            w.WriteLine("*")
            ' The row reads: element set, axes name, then directions 1 and 2. The string values
            ' take only the 12-character width from the format.
            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", elementset, prop.refCS, "1", "2") 'Applies user coord sys and geo dir 1 and 2 to entire edge
            w.WriteLine("*")
            ' The element set number advances only for material types 1 to 4, so set numbers can
            ' fall out of step with EG.
            elementset = elementset + 1
            '----------------------------------------------------------------------
        End If
    End Sub

End Module
