' Converts rod and bar element data held in Femap-style arrays into text commands written through
' the shared writer w, one property per call. Each routine writes a title comment, an EGROUP line
' and an ENODES connectivity table. The bar routine can also write ENDRELEASE tables, a
' cross-section table and EDATA orientation tables. Both routines advance the running elem_id
' counter for progress reporting through App. When a group is written, they store the group number
' EG in prop_topo at the row matching prop.ID and then increment EG, which is passed by reference
' so that numbering continues across calls.
Imports femap

Partial Module MelvarelElement

    '================================================================================
    ' Rods
    '================================================================================
    Sub ELEM01_Rod(ByVal prop As Object, ByVal numElem As Object, ByVal elem_entID As Object, ByVal elem_nodes As Object, ByVal status As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByRef elem_id As Object, ByRef EG As Object)

        ' Header
        w.WriteLine("* " & prop.title)

        ' Output elements group
        w.WriteLine("EGROUP TRUSS NAME=" & EG & " MATERIAL=" & prop.matlID & " AREA=" & prop.pval(0) & " TMC-MATERIAL=" & prop.matlID & ",")
        ' The trailing comma on the EGROUP line continues that command onto this DESCRIPT line.
        w.WriteLine("       DESCRIPT='" & prop.title & "'")
        w.WriteLine("*")

        ' Output element nodal connectivity table
        w.WriteLine("ENODES GROUP=" & EG)
        For i As Integer = 0 To numElem - 1
            ' elem_nodes holds 20 slots per element, and only the first two are read as end nodes.
            ' For example, the element at index 3 reads entries 60 and 61. Each value is
            ' right-aligned in a 12-character column.
            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}", elem_entID(i), elem_nodes(i * 20 + 0), elem_nodes(i * 20 + 1))
            elem_id = elem_id + 1
            ' elem_id counts elements across every call, not per property. The status array lists
            ' the counts at which the application status is refreshed.
            If Array.IndexOf(status, elem_id) >= 0 Then
                App.feAppStatusUpdate(elem_id)
            End If
            ' A progress message is logged every 1000 elements, for example at elem_id 1000 and
            ' 2000.
            If elem_id Mod 1000 = 0 Then
                App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
            End If
        Next
        ' The '*' line closes the connectivity table.
        w.WriteLine("*")

        ' Output p-version options group id
        prop_topo(prop_id.IndexOf(prop.ID), 0) = EG

        ' Increment group id
        EG = EG + 1

    End Sub

    '================================================================================
    ' Bar elements
    '================================================================================
    Sub ELEM02_Bar(ByVal prop As Object, ByVal numElem As Object, ByVal elem_entID As Object, _
                        ByVal elem_orientID As Object, ByVal elem_orient As Object, _
                        ByVal elem_release As Object, ByVal elem_nodes As Object, _
                        ByVal bolt_element As Object, ByVal status As Object, _
                        ByVal prop_topo As Object, ByVal prop_id As Object, _
                        ByRef elem_id As Object, ByRef EG As Object)

        ' Counts elements that are not in bolt_element. If this stays zero, no beam group is
        ' written, although ENDRELEASE lines may already have been written.
        Dim numLoopElement_bar = 0

        Dim i, j As Integer
        Dim iElementID As Integer
        ' Six slots, indices 0 to 5, one for each MOMENT field.
        Dim iReleaseID(5) As Integer

        ' Stores array indices, not entity IDs, of non-bolt elements that have at least one
        ' release.
        Dim releaseElement As New ArrayList()

        For iElementID = 0 To numElem - 1

            ' Count the number of elements that are not bolt elements
            If Array.IndexOf(bolt_element.ToArray(), elem_entID(iElementID)) < 0 Then
                numLoopElement_bar = numLoopElement_bar + 1
            End If

            ' Update array of release DOF status
            j = 0
            ' Resetting to zero makes unused MOMENT fields print 0.
            Array.Clear(iReleaseID, 0, iReleaseID.Length)
            For i = 0 To 11
                ' elem_release holds 12 flags per element, and a nonzero flag at position i
                ' records i+1. For example, flags at positions 4 and 10 give MOMENT1=5, MOMENT2=11
                ' and 0 for the rest.
                If elem_release(i + iElementID * 12) <> 0 Then
                    iReleaseID(j) = i + 1
                    j = j + 1
                End If
                ' At most six released positions are kept, and any further flags are ignored.
                If j > 5 Then Exit For
            Next

            ' Elements without releases get no ENDRELEASE table and are not added to
            ' releaseElement.
            If j = 0 Then Continue For

            ' Update array of element ID with release DOF status
            If Array.IndexOf(bolt_element.ToArray(), elem_entID(iElementID)) < 0 Then releaseElement.Add(iElementID)

            ' Output end release table
            w.WriteLine("ENDRELEASE NAME=" & elem_entID(iElementID) & " MOMENT1=" & iReleaseID(0) & " MOMENT2=" & iReleaseID(1) & " MOMENT3=" & iReleaseID(2) & " MOMENT4=" & iReleaseID(3) & ",")
            ' Continuation line of the ENDRELEASE command.
            w.WriteLine("           MOMENT5=" & iReleaseID(4) & " MOMENT6=" & iReleaseID(5))
            w.WriteLine("*")

        Next

        ' Output Cross Section table
        cross_section(prop)

        ' If indicated elements regardless of Bolt elements, export it as beam elements together with those nodes
        If numLoopElement_bar > 0 Then

            ' Reached only when at least one non-bolt element exists.
            w.WriteLine("* " & prop.title)

            ' Output element groups
            w.WriteLine("EGROUP BEAM NAME=" & EG & " MATERIAL=" & prop.matlID & " SECTION=" & prop.ID & " TMC-MATERIAL=" & prop.matlID & ",")
            w.WriteLine("       DESCRIPT='" & prop.title & "'")
            w.WriteLine("*")

            ' Output element nodal connectivity table
            w.WriteLine("ENODES GROUP=" & EG)
            For iElementID = 0 To numElem - 1
                If Array.IndexOf(bolt_element.ToArray(), elem_entID(iElementID)) < 0 Then
                    ' Writes four 12-wide columns: element ID, orientation ID and the two end
                    ' nodes. Bolt elements are excluded.
                    w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}", _
                        elem_entID(iElementID), _
                        elem_orientID(iElementID), _
                        elem_nodes(iElementID * 20 + 0), _
                        elem_nodes(iElementID * 20 + 1))
                    elem_id = elem_id + 1
                    If Array.IndexOf(status, elem_id) >= 0 Then
                        App.feAppStatusUpdate(elem_id)
                    End If
                    If elem_id Mod 1000 = 0 Then
                        App.feAppMessage(zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
                    End If
                End If
            Next

            w.WriteLine("*")

            ' Create orientation vector if it is not idendtified
            If Array.IndexOf(elem_orientID, 0) >= 0 Then
                ' This table is opened when any element, bolt or not, has orientation ID 0. Rows
                ' are then written only for non-bolt elements, so the table may have no rows.
                w.WriteLine("EDATA GROUP=" & EG)
                w.WriteLine("ENTRIES EL XO YO ZO XYZOSYSTEM")
                For iElementID = 0 To numElem - 1
                    If elem_orientID(iElementID) = 0 AndAlso Array.IndexOf(bolt_element.ToArray(), elem_entID(iElementID)) < 0 Then
                        ' elem_orient holds three vector components per element, written in
                        ' scientific format with 12 decimals at width 21.
                        w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}{4,9:s}", _
                          elem_entID(iElementID), _
                          elem_orient(3 * iElementID + 0), _
                          elem_orient(3 * iElementID + 1), _
                          elem_orient(3 * iElementID + 2), "'GLOBAL'")
                    End If
                Next
            End If

            ' This '*' line is written even when no orientation table was opened.
            w.WriteLine("*")

            ' Output orientation vector for end release element
            If releaseElement.Count > 0 Then
                ' The ENDRELEASE column repeats the element ID, matching the NAME used in the
                ' earlier ENDRELEASE tables.
                w.WriteLine("EDATA GROUP=" & EG)
                w.WriteLine("ENTRIES EL ENDRELEASE XO YO ZO XYZOSYSTEM")
                For i = 0 To releaseElement.Count - 1
                    iElementID = releaseElement(i)
                    ' With orientation ID 0, the stored vector is written. Otherwise a zero vector
                    ' is written.
                    If elem_orientID(releaseElement(i)) = 0 Then
                        ' Calculate Orientation vector if it is not idendtified
                        w.WriteLine("{0,12:d}{1,12:d}{2,21:e12}{3,21:e12}{4,21:e12}{5,9:s}", _
                          elem_entID(iElementID), _
                          elem_entID(iElementID), _
                          elem_orient(3 * iElementID + 0), _
                          elem_orient(3 * iElementID + 1), _
                          elem_orient(3 * iElementID + 2), "'GLOBAL'")
                    Else
                        ' Orientation vector for end release element (Set zero if end release element is not beam)
                        w.WriteLine("{0,12:d}{1,12:d}{2,21:e12}{3,21:e12}{4,21:e12}{5,9:s}", _
                          elem_entID(iElementID), elem_entID(iElementID), 0.0, 0.0, 0.0, "'GLOBAL'")
                    End If
                Next
            End If

            w.WriteLine("*")

            ' Output p-version options group id
            prop_topo(prop_id.IndexOf(prop.ID), 0) = EG
            ' EG advances only when a beam group was written, so a bar property whose elements are
            ' all bolts uses no group number and leaves prop_topo unchanged.
            EG = EG + 1

        End If
    End Sub

End Module
