' Appends one nodal rotational-velocity load to a set of parallel lists, adding one entry to each
' list so that the same index describes the same node. Components are stored as given when the
' node's output system is 0, and otherwise as left by LoadSkew.
Partial Module MelvarelLoads

    Sub LoadMesh_Case06(ByVal load_mesh As Object, ByVal nRotVelocity_id As Object, ByVal nRotVelocity_xOn As Object, ByVal nRotVelocity_yOn As Object, ByVal nRotVelocity_zOn As Object, ByVal nRotVelocity_x As Object, ByVal nRotVelocity_y As Object, ByVal nRotVelocity_z As Object, ByVal nRotVelocity_func As Object, ByVal load_func_array As Object)
        Dim feNode As femap.Node = App.feNode
        Dim feCSys As femap.CSys = App.feCSys
        ' The node is read so that its outCSys can pick the branch below, and so that LoadSkew
        ' receives it already loaded.
        feNode.Get(load_mesh.meshID)
        If feNode.outCSys = 0 Then 'Global Rectangular
            nRotVelocity_id.Add(load_mesh.meshID)
            nRotVelocity_xOn.Add(load_mesh.XOn)
            nRotVelocity_yOn.Add(load_mesh.YOn)
            nRotVelocity_zOn.Add(load_mesh.ZOn)
            nRotVelocity_x.Add(load_mesh.x)
            nRotVelocity_y.Add(load_mesh.y)
            nRotVelocity_z.Add(load_mesh.z)
            ' The offset is one: a function ID of 3 is stored here as 4, while load_func_array
            ' keeps 3.
            nRotVelocity_func.Add(load_mesh.Function(0) + 1)
            load_func_array.Add(load_mesh.Function(0))
        Else
            Dim bc_x As Double
            Dim bc_y As Double
            Dim bc_z As Double
            ' This branch stores bc_x, bc_y and bc_z as they are after this call, not the load's
            ' own x, y and z.
            LoadSkew(feNode, feCSys, load_mesh, bc_x, bc_y, bc_z)
            nRotVelocity_id.Add(load_mesh.meshID)
            nRotVelocity_xOn.Add(load_mesh.XOn)
            nRotVelocity_yOn.Add(load_mesh.YOn)
            nRotVelocity_zOn.Add(load_mesh.ZOn)
            nRotVelocity_x.Add(bc_x)
            nRotVelocity_y.Add(bc_y)
            nRotVelocity_z.Add(bc_z)
            nRotVelocity_func.Add(load_mesh.Function(0) + 1)
            load_func_array.Add(load_mesh.Function(0))
        End If
    End Sub

End Module
