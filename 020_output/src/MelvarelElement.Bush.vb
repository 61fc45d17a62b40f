' Writes one bush property and its elements as text: a six-DOF spring property set, a spring
' element group numbered by the caller's EG counter, one node row and one orientation row per
' element, then records that group number against the property and advances EG. The shared elem_id
' counter rises once per element and drives status and progress messages.
Partial Module MelvarelElement

    Sub ELEM06_CBUSH(ByVal prop As Object, ByVal numElem As Object, ByVal elem_entID As Object, ByVal elem_nodes As Object, ByVal elem_orient As Object, ByVal status As Object, ByVal prop_topo As Object, ByVal prop_id As Object, ByRef elem_id As Object, ByRef EG As Object)

        Dim i As Integer, f As Integer
        ' f is the coordinate system id written on every EDATA row: -1 when flagI(0) is zero,
        ' otherwise prop.refcs.
        If prop.flagI(0) = 0 Then f = -1 Else f = prop.refcs

        w.WriteLine("PSET-6DOF NAME=" & prop.ID & " K1=" & prop.pval(36) & " K2=" & prop.pval(37) & " K3=" & prop.pval(38) & " K4=" & prop.pval(39) & " K5=" & prop.pval(40) & " K6=" & prop.pval(41) & ",")
        w.WriteLine("          NK1=" & prop.pval(60) & " NK2=" & prop.pval(61) & " NK3=" & prop.pval(62) & " NK4=" & prop.pval(63) & " NK5=" & prop.pval(64) & " NK6=" & prop.pval(65) & ",")
        w.WriteLine("          C1=" & prop.pval(42) & " C2=" & prop.pval(43) & " C3=" & prop.pval(44) & " C4=" & prop.pval(45) & " C5=" & prop.pval(46) & " C6=" & prop.pval(47))
        w.WriteLine("*")
        w.WriteLine("* " & prop.title)
        w.WriteLine("EGROUP SPRING NAME=" & EG & " PROPERTYSET=" & prop.ID & " 6DOF-SPRING=YES" & ",")
        w.WriteLine("       DESCRIPT='" & prop.title & "'")
        w.WriteLine("*")
        w.WriteLine("ENODES GROUP=" & EG)
        For i = 0 To numElem - 1
            ' elem_nodes holds 20 slots per element and only the first two are written, so element
            ' 2 reads slots 40 and 41.
            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elem_entID(i), elem_nodes(i * 20 + 0), 0, elem_nodes(i * 20 + 1), 0)

            elem_id += 1
            If Array.IndexOf(status, elem_id) >= 0 Then
                App.feAppStatusUpdate(elem_id)
            End If
            ' A progress message goes out every 1000 elements, counted across all calls.
            If elem_id Mod 1000 = 0 Then
                App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
            End If
        Next

        w.WriteLine("*")
        w.WriteLine("EDATA GROUP=" & EG)
        w.WriteLine("ENTRIES EL AX AY AZ CID")
        For i = 0 To numElem - 1
            ' elem_orient holds three components per element, so element 2 reads slots 6, 7 and 8.
            w.WriteLine("{0,12:d}{1,21:e12}{2,21:e12}{3,21:e12}{4,6:d}", elem_entID(i), elem_orient(3 * i), elem_orient(3 * i + 1), elem_orient(3 * i + 2), f)
        Next

        w.WriteLine("*")

        ' The group number is stored in the prop_topo row at the position of prop.ID in prop_id,
        ' before EG advances for the next group.
        prop_topo(prop_id.IndexOf(prop.ID), 0) = EG
        EG += 1

    End Sub

End Module
