' Writes spring and gap element definitions as text through the shared writer w: each routine
' emits a property set, an element group header and one fixed-width row per element. Both routines
' share counters that the caller owns and passes by reference. elem_id advances once per element
' and drives progress reporting through App. EG is the group number; it is stored in prop_topo at
' the property's index and then incremented. Node ids come from a flat array with a stride of 20
' per element, and only the first two slots are read.
Partial Module MelvarelElement
    Public Sub ELEM07_DOF_Spring(ByVal prop As Object, ByVal numElem As Object, _
                                     ByVal nd_entID As Object, ByVal elem_entID As Object, ByVal elem_nodes As Object, _
                                     ByVal nd_permBC As Object, ByVal status As Object, _
                                     ByVal prop_topo As Object, ByVal prop_id As Object, ByRef elem_id As Object, ByRef EG As Object)

        ' dof linear spring 
        Dim i, k, l As Integer


        w.WriteLine("PROPERTYSET NAME=" & prop.ID & " K=" & prop.pval(0) & " C=" & prop.pval(1))
        w.WriteLine("*")
        w.WriteLine("* " & prop.title)
        w.WriteLine("EGROUP SPRING NAME=" & EG & " PROPERTYSET=" & prop.ID & ",")
        w.WriteLine("       DESCRIPT='" & prop.title & "'")
        w.WriteLine("*")
        w.WriteLine("ENODES GROUP=" & EG)

        For i = 0 To numElem - 1

            ' k and l are the positions of the two end nodes in nd_entID, and nd_permBC keeps six
            ' constraint flags per node starting at position*6.
            k = Array.IndexOf(nd_entID, elem_nodes(i * 20 + 0))
            l = Array.IndexOf(nd_entID, elem_nodes(i * 20 + 1))

            'check global DOF fix
            If (nd_permBC(k * 6 + 0) = 1 And nd_permBC(k * 6 + 1) = 1 And nd_permBC(k * 6 + 2) = 1 And nd_permBC(k * 6 + 3) = 1 And nd_permBC(k * 6 + 4) = 1 And nd_permBC(k * 6 + 5) = 1) Then
                ' When every DOF of the first node is permanently fixed, that node is left out and
                ' the spring runs from the second node to ground, with zeros in the second node
                ' columns.
                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elem_entID(i), elem_nodes(i * 20 + 1), prop.flagI(3), "0", "0")
            ElseIf (nd_permBC(l * 6 + 0) = 1 And nd_permBC(l * 6 + 1) = 1 And nd_permBC(l * 6 + 2) = 1 And nd_permBC(l * 6 + 3) = 1 And nd_permBC(l * 6 + 4) = 1 And nd_permBC(l * 6 + 5) = 1) Then
                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elem_entID(i), elem_nodes(i * 20 + 0), prop.flagI(2), "0", "0")
            Else
                ' Neither end is fully fixed, so both nodes and their DOFs, flagI(2) and flagI(3),
                ' are written.
                w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elem_entID(i), elem_nodes(i * 20 + 0), prop.flagI(2), elem_nodes(i * 20 + 1), prop.flagI(3))
            End If

            elem_id = elem_id + 1
            ' status lists the element counts at which the status bar is refreshed.
            If (Array.IndexOf(status, elem_id) >= 0) Then
                App.feAppStatusUpdate(CInt(elem_id))
            End If

            If (elem_id Mod 1000 = 0) Then
                App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
            End If
        Next

        w.WriteLine("*")
        ' The group number is recorded against this property before EG moves on to the next group.
        prop_topo(prop_id.IndexOf(prop.ID), 0) = EG
        EG = EG + 1


    End Sub



    Public Sub ELEM09_Gap(ByVal prop As Object, ByVal numElem As Object, _
                          ByVal elem_entID As Object, ByVal elem_nodes As Object, _
                          ByVal status As Object, _
                          ByVal prop_topo As Object, ByVal prop_id As Object, ByRef elem_id As Object, ByRef nonlinear_stiff_prop As Object, ByRef EG As Object)

        ' gap element 

        Dim i As Integer

        w.WriteLine("PROPERTY NONLINEAR-K NAME=" & nonlinear_stiff_prop)
        ' Arithmetic binds tighter than &, so each row is displacement, tab, force. With
        ' pval(0)=0.1, pval(6)=2, pval(1)=3 and pval(2)=4, the rows are -1.1/-5, -0.1/-2 and
        ' 0.9/2.
        w.WriteLine(-1.0 - prop.pval(0) & Chr(9) & -1.0 * prop.pval(6) - prop.pval(1))
        w.WriteLine(0.0 - prop.pval(0) & Chr(9) & -1.0 * prop.pval(6))
        w.WriteLine(1.0 - prop.pval(0) & Chr(9) & -1.0 * prop.pval(6) + prop.pval(2))
        w.WriteLine("*")

        w.WriteLine("PROPERTYSET NAME=" & prop.ID & " NONLINEAR=YES " & " NK=" & nonlinear_stiff_prop)
        w.WriteLine("*")
        ' The curve counter advances so the next gap property writes its own curve name.
        nonlinear_stiff_prop = nonlinear_stiff_prop + 1

        w.WriteLine("* " & prop.title)
        w.WriteLine("EGROUP SPRING NAME=" & EG & " PROPERTYSET=" & prop.ID & ",")
        w.WriteLine("       DESCRIPT='" & prop.title & "'")
        w.WriteLine("*")
        w.WriteLine("ENODES GROUP=" & EG)

        For i = 0 To numElem - 1

            ' Gap rows always list both nodes, with no check on fixed constraints.
            w.WriteLine("{0,12:d}{1,12:d}{2,12:d}{3,12:d}{4,12:d}", elem_entID(i), elem_nodes(i * 20 + 0), prop.flagI(2), elem_nodes(i * 20 + 1), prop.flagI(3))

            elem_id = elem_id + 1
            If (Array.IndexOf(status, elem_id) >= 0) Then
                App.feAppStatusUpdate(CInt(elem_id))
            End If

            If (elem_id Mod 1000 = 0) Then
                App.feAppMessage(femap.zMessageColor.FCM_NORMAL, "Processing Element " & elem_id & " ...")
            End If
        Next

        w.WriteLine("*")
        prop_topo(prop_id.IndexOf(prop.ID), 0) = EG
        EG = EG + 1

    End Sub
End Module
