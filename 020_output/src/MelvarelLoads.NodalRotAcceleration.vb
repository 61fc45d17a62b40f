' Appends one nodal rotational acceleration load to a set of parallel lists. When the node's
' output coordinate system is nonzero, the components come from LoadSkew instead of straight from
' the load.
Partial Module MelvarelLoads

    Public Sub LoadMesh_Case08(ByVal load_mesh, ByVal nRotAcceleration_id, ByVal nRotAcceleration_xOn, ByVal nRotAcceleration_yOn, ByVal nRotAcceleration_zOn, ByVal nRotAcceleration_x, ByVal nRotAcceleration_y, ByVal nRotAcceleration_z, ByVal nRotAcceleration_func, ByVal load_func_array)
        Dim feCSys As femap.CSys
        Dim x, y, z As Double
        Dim feNode As femap.Node = App.feNode
        feCSys = App.feCSys
        ' This fetches the node whose ID is the load's meshID, so the outCSys test below refers to
        ' the loaded node.
        feNode.Get(load_mesh.meshID)

        If feNode.outCSys = 0 Then
            ' Each list gets exactly one entry per call, in the same order, so one index ties
            ' together ID, flags, components and function.
            nRotAcceleration_id.Add(load_mesh.meshID)
            nRotAcceleration_xOn.Add(load_mesh.XOn)
            nRotAcceleration_yOn.Add(load_mesh.YOn)
            nRotAcceleration_zOn.Add(load_mesh.ZOn)
            nRotAcceleration_x.Add(load_mesh.x)
            nRotAcceleration_y.Add(load_mesh.y)
            nRotAcceleration_z.Add(load_mesh.z)
            nRotAcceleration_func.Add(load_mesh.Function(0) + 1)            'increased by one in order to get the correct function
            ' The function list keeps the unshifted ID. For example, function 3 stores 4 in
            ' nRotAcceleration_func and 3 here.
            load_func_array.Add(load_mesh.Function(0))
        Else
            ' x, y and z start at zero, and the values stored below are whatever LoadSkew leaves
            ' in them.
            Call LoadSkew(feNode, feCSys, load_mesh, x, y, z)
            nRotAcceleration_id.Add(load_mesh.meshID)
            nRotAcceleration_xOn.Add(load_mesh.XOn)
            nRotAcceleration_yOn.Add(load_mesh.YOn)
            nRotAcceleration_zOn.Add(load_mesh.ZOn)
            nRotAcceleration_x.Add(x)
            nRotAcceleration_y.Add(y)
            nRotAcceleration_z.Add(z)
            nRotAcceleration_func.Add(load_mesh.Function(0) + 1)            'increased by one in order to get the correct function
            load_func_array.Add(load_mesh.Function(0))
        End If
    End Sub

End Module
