' Writes mass element records for the two mass element types as a MASSES NODES block through the
' shared writer w, with one two-line record per element at the element's first node. Both routines
' advance the caller's elem_id counter by one per element, so the count carries on across calls.
' That count triggers status updates for ids listed in status and a progress message every 1000
' elements.
Partial Module MelvarelElement

    '* SUMMARY OF ELEM 27 THROUGH 28
	'****************
	'*    MASS      *
	'****************

    'ELEM 27 - 1D Element - Lumped Mass Element
    'Properties: pset.pval(7) = c
    '            pval(11) = m
    '            pval(12) = gE

    'ELEM 28 - 1D Element - General Mass Matrix Element
    'Properties: 
    '            pset.pval(0) = m1
    '            pval(7) = m2
    '            pval(14) = m3
    '            pval(21) = m4
    '            pval(28) = m5
    '            pval(35) = m6

    Public Sub ELEM27_Mass(ByVal prop, ByVal numElem, ByVal elem_nodes, ByVal status, ByRef elem_id)
        w.WriteLine("MASSES NODES")
        w.WriteLine("*")
        Dim i As Integer

        For i = 0 To numElem - 1
            ' Node lists are packed 20 slots per element, so index i * 20 picks element i's first
            ' node; the trailing comma marks the record as continuing on the next line.
            w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12},", elem_nodes(i * 20 + 0), prop.pval(7), prop.pval(11), prop.pval(12))
            ' The empty string fills the 12-wide node column with blanks so the next three values
            ' line up under the first line's values.
            w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", "", prop.pval(1), prop.pval(3), prop.pval(6))
            elem_id += 1
            If Array.IndexOf(status, elem_id) >= 0 Then
                App.feAppStatusUpdate(elem_id)
            End If
            ' For example, elem_id 3000 posts a message and 3001 does not.
            If (elem_id Mod 1000 = 0) Then
                App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
            End If
        Next
        ' Closes the block opened by the header lines.
        w.WriteLine("*")
    End Sub
    Public Sub ELEM28_MassMatrix(ByVal prop, ByVal numElem, ByVal elem_nodes, ByVal status, ByRef elem_id)
        w.WriteLine("MASSES NODES")
        w.WriteLine("*")
        Dim i As Integer

        For i = 0 To numElem - 1
            ' Takes every seventh property slot, 0 through 35, three per line.
            w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12},", elem_nodes(i * 20 + 0), prop.pval(0), prop.pval(7), prop.pval(14))
            w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}", "", prop.pval(21), prop.pval(28), prop.pval(35))
            elem_id += 1
            If Array.IndexOf(status, elem_id) >= 0 Then
                App.feAppStatusUpdate(elem_id)
            End If
            If (elem_id Mod 1000 = 0) Then
                App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
            End If
        Next
        w.WriteLine("*")
    End Sub

End Module
