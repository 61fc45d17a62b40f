' Records one nodal velocity load by adding one entry to each parallel list, so a shared index
' links node ID, direction flags, components and function reference. The node's output coordinate
' system decides whether the components are copied as given or taken from LoadSkew.
Partial Module MelvarelLoads
    Public Sub LoadMesh_Case05(load_mesh, nVelocity_id, nVelocity_xOn, nVelocity_yOn, nVelocity_zOn, nVelocity_x, nVelocity_y, nVelocity_z, nVelocity_func, load_func_array)
        Dim nd As femap.Node = main.App.feNode
        Dim cs As femap.CSys = main.App.feCSys
        nd.Get(load_mesh.meshID)
        Dim x0, y0, z0 As Double
        ' An output system of 0 keeps the load's own x, y, z values unchanged.
        If nd.outCSys = 0 Then
            nVelocity_id.Add(load_mesh.meshID)
            nVelocity_xOn.Add(load_mesh.XOn)
            nVelocity_yOn.Add(load_mesh.YOn)
            nVelocity_zOn.Add(load_mesh.ZOn)
            nVelocity_x.Add(load_mesh.x)
            nVelocity_y.Add(load_mesh.y)
            nVelocity_z.Add(load_mesh.z)
            ' Function 2, for example, is stored as 3 here but stays 2 in load_func_array.
            nVelocity_func.Add(load_mesh.Function(0) + 1)
            load_func_array.Add(load_mesh.Function(0))
        Else
            'variable initial conditions skewed
            LoadSkew(nd, cs, load_mesh, x0, y0, z0)
            nVelocity_id.Add(load_mesh.meshID)
            nVelocity_xOn.Add(load_mesh.XOn)
            nVelocity_yOn.Add(load_mesh.YOn)
            nVelocity_zOn.Add(load_mesh.ZOn)
            ' The components here are x0, y0, z0 as left after LoadSkew, not load_mesh.x, y, z.
            nVelocity_x.Add(x0)
            nVelocity_y.Add(y0)
            nVelocity_z.Add(z0)
            nVelocity_func.Add(load_mesh.Function(0) + 1)
            load_func_array.Add(load_mesh.Function(0))
        End If
    End Sub
End Module
