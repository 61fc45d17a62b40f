' Appends one nodal load record from load_mesh to parallel lists the caller owns: forces in
' LoadMesh_Case01 and moments in LoadMesh_Case02. Each call reads the node named by
' load_mesh.meshID and checks its output coordinate system. If that is 0, the stored x, y and z go
' in unchanged; otherwise the values LoadSkew leaves in x_F, y_F and z_F are used. Every call adds
' exactly one entry to each list, so the lists stay index-aligned.
Imports femap

Partial Module MelvarelLoads

    Public Sub LoadMesh_Case01(load_mesh, nForce_id, nForce_x, nForce_y, nForce_z, nForce_func, load_func_array)
        Dim feNode As femap.Node = main.App.feNode
        Dim feCSys As femap.CSys = main.App.feCSys

        ' Get loads the node into the shared feNode object, so outCSys below refers to this load's
        ' node.
        feNode.Get(load_mesh.meshID)

        If feNode.outCSys = 0 Then

            nForce_id.Add(load_mesh.meshID)
            nForce_x.Add(load_mesh.x)
            nForce_y.Add(load_mesh.y)
            nForce_z.Add(load_mesh.z)
            ' The function list stores the index plus one (4 becomes 5), while load_func_array
            ' keeps the raw 4.
            nForce_func.Add(load_mesh.Function(0) + 1)

            load_func_array.Add(load_mesh.Function(0))

        Else

            Dim x_F As Double
            Dim y_F As Double
            Dim z_F As Double

            ' LoadSkew receives the node just read and the CSys object, and its results replace
            ' load_mesh's components.
            Call LoadSkew(feNode, feCSys, load_mesh, x_F, y_F, z_F)
            nForce_id.Add(load_mesh.meshID)
            nForce_x.Add(x_F)
            nForce_y.Add(y_F)
            nForce_z.Add(z_F)
            nForce_func.Add(load_mesh.Function(0) + 1)
            load_func_array.Add(load_mesh.Function(0))

        End If

    End Sub

    '************************************LOAD MESH */
    Public Sub LoadMesh_Case02(load_mesh, nMoment_id, nMoment_x, nMoment_y, nMoment_z, nMoment_func, load_func_array)
        ' This follows the same rules as LoadMesh_Case01, but fills the moment lists.
        Dim feNode As femap.Node = main.App.feNode
        Dim feCSys As femap.CSys = main.App.feCSys

        feNode.Get(load_mesh.meshID)

        If feNode.outCSys = 0 Then

            nMoment_id.Add(load_mesh.meshID)
            nMoment_x.Add(load_mesh.x)
            nMoment_y.Add(load_mesh.y)
            nMoment_z.Add(load_mesh.z)
            nMoment_func.Add(load_mesh.Function(0) + 1)

            load_func_array.Add(load_mesh.Function(0))

        Else

            Dim x_F As Double
            Dim y_F As Double
            Dim z_F As Double

            ' As in the force case, the moment components come from LoadSkew and are added in
            ' place of load_mesh.x, y and z.
            Call LoadSkew(feNode, feCSys, load_mesh, x_F, y_F, z_F)
            nMoment_id.Add(load_mesh.meshID)
            nMoment_x.Add(x_F)
            nMoment_y.Add(y_F)
            nMoment_z.Add(z_F)
            nMoment_func.Add(load_mesh.Function(0) + 1)
            load_func_array.Add(load_mesh.Function(0))

        End If

    End Sub

End Module
