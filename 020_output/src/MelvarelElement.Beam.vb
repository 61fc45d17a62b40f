' Writes one beam property's elements to the Melvarel output stream: first an end-release block
' for each element with released degrees of freedom, then, when at least one element is not a
' bolt, a beam element group with node connectivity and orientation data. Bolt elements still get
' end-release blocks but are left out of the group, node and data tables. EG and elem_id are
' passed by reference, so successive calls number groups and written elements continuously.
Imports femap
Partial Module MelvarelElement

    Public Sub ELEM05_Beam(ByVal prop, ByVal numElem, ByVal elem_entID, ByVal elem_orientID, ByVal elem_orient, ByVal elem_release, ByVal elem_nodes, ByVal bolt_element, ByVal status, ByVal prop_topo, ByVal prop_id, ByRef elem_id, ByRef EG)

        ' relFlag holds up to six released degree-of-freedom numbers (1 to 12) for one element;
        ' unused slots stay 0.
        Dim kElem, j, k, i, safety_factor As Integer, relFlag(5) As Integer
        Dim rec As ArrayList = New ArrayList

        ' Counts non-bolt elements; if it stays zero, no group is written and EG is not advanced.
        safety_factor = 0
        For i = 0 To numElem - 1
            If Array.IndexOf(bolt_element.ToArray, elem_entID(i)) < 0 Then safety_factor += 1
            j = 0
            Array.Clear(relFlag, 0, relFlag.Length)
            ' Each element owns 12 release flags at offset i*12. For example, flags set at k=4 and
            ' k=10 give relFlag = 5, 11, 0, 0, 0, 0; the scan stops once six are found.
            For k = 0 To 11
                If elem_release((k + i * 12)) <> 0 Then
                    relFlag(j) = (k + 1)
                    j += 1
                End If
                If j > 5 Then Exit For
            Next k
            If j <> 0 Then
                ' Only non-bolt released elements are kept, by array index, for the ENDRELEASE
                ' data table below.
                If Array.IndexOf(bolt_element.ToArray, elem_entID(i)) < 0 Then rec.Add(i)
                MelvarelOutput.w.WriteLine("ENDRELEASE NAME=" & elem_entID(i) _
                                        & " MOMENT1=" & relFlag(0) _
                                        & " MOMENT2=" & relFlag(1) _
                                        & " MOMENT3=" & relFlag(2) _
                                        & " MOMENT4=" & relFlag(3) _
                                        & ",")
                MelvarelOutput.w.WriteLine("           MOMENT5=" & relFlag(4) & " MOMENT6=" & relFlag(5))
                MelvarelOutput.w.WriteLine("*")
            End If
        Next i
        Call cross_section(prop)
        If safety_factor > 0 Then
            MelvarelOutput.w.WriteLine("* " & prop.title)
            MelvarelOutput.w.WriteLine("EGROUP BEAM NAME=" & EG & " MATERIAL=" & prop.matlID & " SECTION=" & prop.ID & " TMC-MATERIAL=" & prop.matlID & ",")
            MelvarelOutput.w.WriteLine("       DESCRIPT='" & prop.title & "'")
            MelvarelOutput.w.WriteLine("*")
            MelvarelOutput.w.WriteLine("ENODES GROUP=" & EG)
            For i = 0 To numElem - 1
                If Array.IndexOf(bolt_element.ToArray, elem_entID(i)) < 0 Then
                    ' Nodes are stored 20 slots per element, and a beam writes only the first two.
                    MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", elem_entID(i), elem_orientID(i), elem_nodes((i * 20) + 0), elem_nodes((i * 20) + 1))
                    elem_id = elem_id + 1
                    ' elem_id counts written elements across calls; the host status bar is updated
                    ' when it matches an entry of status.
                    If Array.IndexOf(status, elem_id) >= 0 Then Call main.App.feAppStatusUpdate(elem_id)
                    If (elem_id Mod 1000) = 0 Then Call main.App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                End If
            Next
            MelvarelOutput.w.WriteLine("*")
            ' Orientation vectors are written only for elements whose orientation ID is 0, reading
            ' three components at 3*i.
            If Array.IndexOf(elem_orientID, 0) >= 0 Then
                MelvarelOutput.w.WriteLine("EDATA GROUP=" & EG)
                MelvarelOutput.w.WriteLine("ENTRIES EL XO YO ZO XYZOSYSTEM")
                For i = 0 To numElem - 1
                    If elem_orientID(i) = 0 AndAlso Array.IndexOf(bolt_element.ToArray, elem_entID(i)) < 0 Then MelvarelOutput.w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}{4,9:s}", elem_entID(i), elem_orient(3 * i), elem_orient(3 * i + 1), elem_orient(3 * i + 2), "'GLOBAL'")
                Next
            End If
            MelvarelOutput.w.WriteLine("*")
            If rec.Count > 0 Then
                MelvarelOutput.w.WriteLine("EDATA GROUP=" & EG)
                MelvarelOutput.w.WriteLine("ENTRIES EL ENDRELEASE XO YO ZO XYZOSYSTEM")
                For i = 0 To rec.Count - 1
                    kElem = CInt(rec.Item(i))
                    ' Released elements that have a nonzero orientation ID get a zero vector
                    ' instead of their stored components.
                    If elem_orientID(rec.Item(i)) = 0 Then
                        MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,21:e12}{3,21:e12}{4,21:e12}{5,9:s}", elem_entID(kElem), elem_entID(kElem), elem_orient((3 * kElem)), elem_orient((3 * kElem) + 1), elem_orient((3 * kElem + 2)), "'GLOBAL'")
                    Else
                        MelvarelOutput.w.WriteLine("{0,12:d}{1,12:d}{2,21:e12}{3,21:e12}{4,21:e12}{5,9:s}", elem_entID(kElem), elem_entID(kElem), 0.0, 0.0, 0.0, "'GLOBAL'")
                    End If
                Next
            End If

            MelvarelOutput.w.WriteLine("*")
            ' Stores the group number in the prop_topo row matching this property's position in
            ' prop_id, then advances EG for the next group.
            prop_topo(prop_id.IndexOf(prop.ID), 0) = EG
            EG = EG + 1
        End If
    End Sub

End Module
