' Converts the distributed loads of one load definition into entries in the caller's parallel
' line-load lists. Each load whose first DOF code is 2 or 3 adds one entry to every list. Codes 1
' and 4–6 only post an error message. The element's property and topology pick a group from
' prop_topo.
Partial Module MelvarelLoads
    Public Sub LoadDef_Case41(ByVal load_def, ByVal load_func_array, ByVal prop_topo, ByVal prop_id, ByVal eLineLoad_id, ByVal eLineLoad_group, ByVal eLineLoad_face, ByVal eLineLoad_direc, ByVal eLineLoad_p1, ByVal eLineLoad_p2, ByVal eLineLoad_func)

        Dim numb_MelvarelPres As Integer
        Dim ele As femap.Elem
        Dim feloadmesh1 As femap.LoadMesh
        feloadmesh1 = App.feLoadMesh
        ele = App.feElem
        ' NextLoad moves feloadmesh1 to the next load and returns False when none remain.
        While load_def.NextLoad(feloadmesh1)

            ele.Get(feloadmesh1.meshID)

            Dim distload As Object
            ' Codes outside 1–6 are skipped without any message.
            distload = feloadmesh1.vdof(0)

            If distload = 1 Then
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Distributed load in element X direction on element " & ele.ID & " is not supported")
            ElseIf distload = 2 Then
                eLineLoad_id.add(feloadmesh1.meshID)
                eLineLoad_group.add(prop_topo(prop_id.indexof(ele.propID), ele.topology))
                eLineLoad_face.add(1)
                eLineLoad_direc.add(0)
                ' Both end values are sign-flipped; vload values 10 and 20 are stored as -10 and
                ' -20.
                eLineLoad_p1.add(-1.0 * feloadmesh1.vload(0))
                eLineLoad_p2.add(-1.0 * feloadmesh1.vload(1))
                eLineLoad_func.add(feloadmesh1(0) + 1)
                numb_MelvarelPres = feloadmesh1(0)
            ElseIf distload = 3 Then
                eLineLoad_id.add(feloadmesh1.meshID)
                eLineLoad_group.add(prop_topo(prop_id.indexof(ele.propID), ele.topology))
                ' Differs from code 2 only in using face 2 instead of face 1.
                eLineLoad_face.add(2)
                eLineLoad_direc.add(0)
                eLineLoad_p1.add(-1.0 * feloadmesh1.vload(0))
                eLineLoad_p2.add(-1.0 * feloadmesh1.vload(1))
                eLineLoad_func.add(feloadmesh1(0) + 1)
                numb_MelvarelPres = feloadmesh1(0)
            ElseIf distload = 4 Then
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Distributed load in global X direction on element " & ele.ID & " not supported")
            ElseIf distload = 5 Then
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Distributed load in global Y direction on element " & ele.ID & " not supported")
            ElseIf distload = 6 Then
                App.feAppMessage(femap.zMessageColor.FCM_ERROR, "Distributed load in global Z direction on element " & ele.ID & " not supported")
            End If
        End While

        ' Only the value from the last accepted load is added, and only if it is positive.
        If numb_MelvarelPres > 0 Then
            load_func_array.add(numb_MelvarelPres)
        End If

    End Sub

End Module
