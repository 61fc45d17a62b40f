' Writes one plate property's qualifying elements to the output stream w as a shell element group.
' Elements are sorted by topology code into four lists, skipping any whose entity ID is in
' rigid_contact. Each non-empty list adds its connectivity to one EGROUP SHELL block, whose number
' is EG. Optional ELTHICKNESS blocks and an EDATA block of material angles follow, and the EDATA
' block refers back to EG - 1. The ByRef elem_id counts elements written across calls, and
' prop_topo records which group holds each topology for this property.
Partial Module MelvarelElement
    Public Sub ELEM17_Plate(ByVal prop, ByVal numElem, ByVal elem_entID, ByVal elem_nodes, ByVal elem_topology, ByVal rigid_contact, ByVal status, ByVal prop_topo, ByVal prop_id, ByRef elem_id, ByRef EG)
        Dim femElem As femap.Elem
        Dim i, j, k As Integer
        Dim femMat As femap.Matl
        Dim thick, wi, wj, wk As Double
        Dim aElem3, aElem4 As ArrayList
        Dim aElem3T, aElem4T As ArrayList
        aElem3 = New ArrayList
        aElem4 = New ArrayList
        aElem3T = New ArrayList
        aElem4T = New ArrayList
        ' Node slots used for six-node triangles: 0–2, then 4–6 of the element's 20-slot block in
        ' elem_nodes, skipping slot 3.
        Dim anodes() As Integer = {0, 1, 2, 4, 5, 6}
        femElem = App.feElem
        femMat = App.feMatl

        '/* Clear the element arrays */
        aElem3.Clear()
        aElem4.Clear()
        aElem3T.Clear()
        aElem4T.Clear()

        '/* Get the plate thickness */
        thick = prop.pval(0)
        wi = prop.pval(1)
        wj = prop.pval(2)
        wk = prop.pval(3)

        '/* Plate element thickness must be > 0 */
        If thick <= 0.0 Then
            App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Thickness of plate element must be greater than 0.")
            w.Flush()
            Exit Sub
        End If

        ' Each element index lands in at most one list. Topology codes other than 2–5, and
        ' elements listed in rigid_contact, are dropped from every block below, including EDATA.
        For i = 0 To numElem - 1
            If rigid_contact.Contains(elem_entID(i)) = False Then
                If elem_topology(i) = 2 Then '/* Triangle */
                    aElem3.Add(i)
                ElseIf elem_topology(i) = 3 Then '/* Triangle 6-node parabolic */
                    aElem3T.Add(i)
                ElseIf elem_topology(i) = 4 Then  '/* Quadrangle */
                    aElem4.Add(i)
                ElseIf elem_topology(i) = 5 Then '/* Quadrangle 8-node parabolic */
                    aElem4T.Add(i)
                End If
            End If
        Next i

        ' The header is written only if some element qualified. Otherwise there is no empty group,
        ' and EG is left unchanged.
        If aElem3.Count <> 0 Or aElem3T.Count <> 0 Or aElem4.Count <> 0 Or aElem4T.Count <> 0 Then
            '/* Write out the particular element geometry */
            w.WriteLine("* " & prop.title)
            ' The trailing comma continues the EGROUP command onto the next two lines.
            w.WriteLine("EGROUP SHELL NAME=" & EG & " MATERIAL=" & prop.matlID & " THICKNES=" & thick & " TINT=" & MelvarelModelSettings.tint & " TINT-TYPE=" & MelvarelModelSettings.tint_type & " TMC-MATERIAL=" & prop.matlID & ",")
            w.WriteLine("       SHELLTYPE=" & MelvarelModelSettings.shell_type & " WARPING_ROTATIONS=" & MelvarelModelSettings.shell_warping & " NELPRS=" & MelvarelModelSettings.nelprs & ",")
            w.WriteLine("       NELPT=" & MelvarelModelSettings.nelpt & " TYING=" & MelvarelModelSettings.shell_tying & " DESCRIPT=" & "'" & prop.title & "'")
            w.WriteLine("*")
            w.WriteLine("ENODES GROUP=" & EG)

            '/* 3-noded plate elements */
            If aElem3.Count <> 0 Then
                ' Each element takes two lines: its entity ID followed by a comma, then its nodes.
                ' Slots are addressed as j * 20 + k, so element index 2 with k = 1 reads
                ' elem_nodes(41).
                For i = 0 To aElem3.Count - 1
                    j = aElem3(i)
                    w.WriteLine("{0,12:d},", elem_entID(j))
                    For k = 0 To 2
                        w.Write("{0,12:d}", elem_nodes(j * 20 + k))
                    Next k
                    w.WriteLine("")
                    ' elem_id keeps counting across calls. A status update fires only when it
                    ' equals a value in status, and a progress message is shown every 1000
                    ' elements.
                    elem_id = elem_id + 1 : If Array.IndexOf(status, elem_id) >= 0 Then App.feAppStatusUpdate(elem_id)
                    If elem_id Mod 1000 = 0 Then App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                Next i
                ' The prop_topo row is the position of prop.ID in prop_id. The column equals the
                ' topology code, here 2.
                prop_topo(prop_id.IndexOf(prop.ID), 2) = EG
            End If

            '/* 3-noded parabolic plate elements */
            If aElem3T.Count <> 0 Then
                ' Parabolic elements are refused for 3DSHELL. The check runs after any linear
                ' triangles of this property have already been written.
                If MelvarelModelSettings.shell_type = "3DSHELL" Then
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "3D shell elements cannot have more than 4 nodes.")
                    w.Flush()
                    Exit Sub
                End If
                For i = 0 To aElem3T.Count - 1
                    j = aElem3T(i)
                    w.WriteLine("{0,12:d},", elem_entID(j))
                    For k = 0 To 2
                        w.Write("{0,12:d}", elem_nodes(j * 20 + anodes(k)))
                    Next k
                    ' After corner slots 0–2, slot 0 is written again and the line is ended with a
                    ' comma. Slots 4–6 then go on the next line, seven entries in all.
                    w.WriteLine("{0,12:d},", elem_nodes(j * 20 + anodes(0)))
                    For k = 3 To 5
                        w.Write("{0,12:d}", elem_nodes(j * 20 + anodes(k)))
                    Next k
                    w.WriteLine("")
                    elem_id = elem_id + 1 : If Array.IndexOf(status, elem_id) >= 0 Then App.feAppStatusUpdate(elem_id)
                    If elem_id Mod 1000 = 0 Then App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                Next i
                prop_topo(prop_id.IndexOf(prop.ID), 3) = EG
            End If

            '/* 4-noded plate elements */
            If aElem4.Count <> 0 Then
                For i = 0 To aElem4.Count - 1
                    j = aElem4(i)
                    w.WriteLine("{0,12:d},", elem_entID(j))
                    For k = 0 To 3
                        w.Write("{0,12:d}", elem_nodes(j * 20 + k))
                    Next k
                    w.WriteLine("")
                    elem_id = elem_id + 1 : If Array.IndexOf(status, elem_id) >= 0 Then App.feAppStatusUpdate(elem_id)
                    If elem_id Mod 1000 = 0 Then App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                Next i
                prop_topo(prop_id.IndexOf(prop.ID), 4) = EG
            End If

            '/* 8-noded parabolic plate elements */
            If aElem4T.Count <> 0 Then
                If MelvarelModelSettings.shell_type = "3DSHELL" Then
                    App.feAppMessage(femap.zMessageColor.FCM_ERROR, "3D shell elements cannot have more than 4 nodes.")
                    w.Flush()
                    Exit Sub
                End If
                For i = 0 To aElem4T.Count - 1
                    j = aElem4T(i)
                    w.WriteLine("{0,12:d},", elem_entID(j))
                    ' Eight-node quads write slots 0–3, end that line with a comma, then write
                    ' slots 4–7.
                    For k = 0 To 3
                        w.Write("{0,12:d}", elem_nodes(j * 20 + k))
                    Next k
                    w.WriteLine(",")
                    For k = 4 To 7
                        w.Write("{0,12:d}", elem_nodes(j * 20 + k))
                    Next k
                    w.WriteLine("")
                    elem_id = elem_id + 1 : If Array.IndexOf(status, elem_id) >= 0 Then App.feAppStatusUpdate(elem_id)
                    If elem_id Mod 1000 = 0 Then App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                Next i
                prop_topo(prop_id.IndexOf(prop.ID), 5) = EG
            End If
            '/* --------------------- */

            w.WriteLine("*")
            ' The group number advances only after a group has been written. The EDATA block below
            ' still refers to this group as EG - 1.
            EG = EG + 1

            '/* Plate element variable thickness */
            If wi > 0.0 And wj > 0.0 Then
                w.WriteLine("ELTHICKNESS")
                If aElem3.Count <> 0 Then
                    For i = 0 To aElem3.Count - 1
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", elem_entID(aElem3(i)), thick, wi, wj)
                    Next i
                End If
                If aElem3T.Count <> 0 Then
                    For i = 0 To aElem3T.Count - 1
                        ' For a six-node triangle, the first line holds the corner values, with
                        ' thick repeated as a fourth value. The second line holds midside values
                        ' averaged from adjacent corners. For thick = 1, wi = 2, wj = 4, it gives
                        ' 1.5, 3 and 2.5, and the empty string blanks the ID column.
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}{4,21:e12},", elem_entID(aElem3T(i)), thick, wi, wj, thick)
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", "", (thick + wi) / 2, (wi + wj) / 2, (wj + thick) / 2)
                    Next i
                End If
                w.WriteLine("*")
            End If

            '/* Shell element thickness */
            If wi > 0.0 And wj > 0.0 And wk > 0.0 Then
                w.WriteLine("ELTHICKNESS")
                If aElem4.Count <> 0 Then
                    For i = 0 To aElem4.Count - 1
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}{4,21:e12}", elem_entID(aElem4(i)), thick, wi, wj, wk)
                    Next i
                End If
                If aElem4T.Count <> 0 Then
                    For i = 0 To aElem4T.Count - 1
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}{4,21:e12},", elem_entID(aElem4T(i)), thick, wi, wj, wk)
                        ' Each eight-node midside value is the average of its neighbouring
                        ' corners. For thick = 1, wi = 2, wj = 4, wk = 6, it gives 1.5, 3, 5 and
                        ' 3.5.
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}{4,21:e12}", "", (thick + wi) / 2, (wi + wj) / 2, (wj + wk) / 2, (wk + thick) / 2)
                    Next i
                End If
                w.WriteLine("*")
            End If
        End If

        '/* Write material angle */
        femMat.Get(prop.matlID)
        If (femMat.type >= 1) And (femMat.type <= 4) Then
            If aElem3.Count <> 0 Or aElem3T.Count <> 0 Or aElem4.Count <> 0 Or aElem4T.Count <> 0 Then
                ' EG - 1 is the group written above, since EG was already advanced.
                w.WriteLine("EDATA GROUP=" & EG - 1)
                ' Only elements written to the group above are listed.
                For i = 0 To numElem - 1
                    If aElem3.Contains(i) Or aElem3T.Contains(i) Or aElem4.Contains(i) Or aElem4T.Contains(i) Then
                        ' Each element is reloaded by its entity ID so its own material ID and
                        ' material angle can be written.
                        femElem.Get(elem_entID(i))
                        w.WriteLine("{0,12:d}{1,12:d}" & vbTab & "{2,12:e}", femElem.ID, femElem.Matl.ID, femElem.MaterialAngle)
                    End If
                Next i
                w.WriteLine("*")
            End If
        End If
        '/* --------------------- */

    End Sub

End Module
