' Collects one nodal rotational-displacement load per call into parallel lists, one value per
' list. It reads the node named by the load's meshID. If that node's output coordinate system is
' nonzero, LoadSkew supplies the x, y and z values. Otherwise the load's own x, y and z are
' stored.
Partial Module MelvarelLoads

    ''' <summary>
    ''' Both branches add to every list once, so entries at the same index belong to the same load.
    ''' </summary>
    Sub LoadMesh_Case04(ByVal load_mesh, ByVal nRotDisplacement_id, ByVal nRotDisplacement_xOn, ByVal nRotDisplacement_yOn, ByVal nRotDisplacement_zOn, ByVal nRotDisplacement_x, ByVal nRotDisplacement_y, ByVal nRotDisplacement_z,
                        ByVal nRotDisplacement_func, ByVal load_func_array)

        Dim nRotDisplacement_node As femap.Node = App.feNode
        Dim feCSys As femap.CSys = App.feCSys

        Dim n_x As Double, n_y As Double, n_z As Double

        nRotDisplacement_node.Get(load_mesh.meshID)

        ' An outCSys of zero takes the Else branch.
        If (nRotDisplacement_node.outCSys <> 0) Then

            LoadSkew(nRotDisplacement_node, feCSys, load_mesh, n_x, n_y, n_z)
            nRotDisplacement_id.Add(load_mesh.meshID)
            nRotDisplacement_xOn.Add(load_mesh.XOn)
            nRotDisplacement_yOn.Add(load_mesh.YOn)
            nRotDisplacement_zOn.Add(load_mesh.ZOn)
            nRotDisplacement_x.Add(n_x)
            nRotDisplacement_y.Add(n_y)
            nRotDisplacement_z.Add(n_z)
            ' The function id is stored shifted by one, so Function(0) = 3 records 4 here and 3 in
            ' load_func_array.
            nRotDisplacement_func.Add(load_mesh.Function(0) + 1)
            load_func_array.Add(load_mesh.Function(0))

        Else

            nRotDisplacement_id.Add(load_mesh.meshID)
            nRotDisplacement_xOn.Add(load_mesh.XOn)
            nRotDisplacement_yOn.Add(load_mesh.YOn)
            nRotDisplacement_zOn.Add(load_mesh.ZOn)
            nRotDisplacement_x.Add(load_mesh.x)
            nRotDisplacement_y.Add(load_mesh.y)
            nRotDisplacement_z.Add(load_mesh.z)
            nRotDisplacement_func.Add(load_mesh.Function(0) + 1)
            load_func_array.Add(load_mesh.Function(0))

        End If

    End Sub

End Module
