Imports femap
Imports System.Runtime.InteropServices.Marshal
Partial Module MelvarelLoads


    Public Sub LoadMesh_Case41(load_mesh, load_func_array, prop_topo, prop_id, eLineLoad_id, eLineLoad_group, eLineLoad_face, eLineLoad_direc, eLineLoad_p1, eLineLoad_p2, eLineLoad_func)
        Dim elem As Elem
        elem = App.feElem
        elem.Get(load_mesh.meshID)
        Dim func_id As Integer
        'Distributed loads
        Select Case load_mesh.vdof(0)
            Case 1
                App.feAppMessage(zMessageColor.FCM_ERROR, "Distributed load in element X direction on element " & elem.ID & " is not supported")
            Case 2
                eLineLoad_id.Add(load_mesh.meshID)
                eLineLoad_group.Add(prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                eLineLoad_face.Add(1)
                eLineLoad_direc.Add(0)
                eLineLoad_p1.Add(-1.0 * load_mesh.load(0))
                eLineLoad_p2.Add(-1.0 * load_mesh.load(1))
                eLineLoad_func.Add(load_mesh.Function(0) + 1)
                func_id = load_mesh.Function(0)
            Case 3
                eLineLoad_id.Add(load_mesh.meshID)
                eLineLoad_group.Add(prop_topo(prop_id.IndexOf(elem.propID), elem.topology))
                eLineLoad_face.Add(2)
                eLineLoad_direc.Add(0)
                eLineLoad_p1.Add(-1.0 * load_mesh.load(0))
                eLineLoad_p2.Add(-1.0 * load_mesh.load(1))
                eLineLoad_func.Add(load_mesh.Function(0) + 1)
                func_id = load_mesh.Function(0)
            Case 4
                App.feAppMessage(zMessageColor.FCM_ERROR, "Distributed load in global X direction on element " & elem.ID & " is not supported")
            Case 5
                App.feAppMessage(zMessageColor.FCM_ERROR, "Distributed load in global Y direction on element " & elem.ID & " is not supported")
            Case 6
                App.feAppMessage(zMessageColor.FCM_ERROR, "Distributed load in global Z direction on element " & elem.ID & " is not supported")
        End Select

        If func_id > 0 Then
            load_func_array.Add(func_id)
        End If
    End Sub

End Module
'*******************************************************************************
'*******************************************************************************
'       STORE DISTRIBUTED LOADS WHOSE VALUES ARE DEFINED BY FUNCTION 41
'*******************************************************************************
'*******************************************************************************
