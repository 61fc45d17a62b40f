' Appends one nodal displacement entry per call to parallel lists, using the raw x, y, z
' components when the node's output coordinate system is 0 and otherwise the nX, nY, nZ values
' that LoadSkew is given.
Partial Module MelvarelLoads

    Sub LoadMesh_Case03(ByVal load_mesh, _
                        ByVal nDisplacement_id, _
                       ByVal nDisplacement_xOn, _
                       ByVal nDisplacement_yOn, _
                       ByVal nDisplacement_zOn, _
                       ByVal nDisplacement_x, _
                       ByVal nDisplacement_y, _
                       ByVal nDisplacement_z, _
                       ByVal nDisplacement_func, _
                       ByVal load_func_array)

        Dim nX As Double
        Dim nY As Double
        Dim nZ As Double
        Dim feNode As femap.Node

        ' The node and coordinate system objects come from App; the Get call below reloads the
        ' node by meshID before outCSys is read.
        feNode = App.feNode
        Dim feCSys As femap.CSys = App.feCSys

        feNode.Get(load_mesh.meshID)

        If feNode.outCSys = 0 Then
            nDisplacement_id.Add(load_mesh.meshID)
            nDisplacement_xOn.Add(load_mesh.XOn)
            nDisplacement_yOn.Add(load_mesh.YOn)
            nDisplacement_zOn.Add(load_mesh.ZOn)
            nDisplacement_x.Add(load_mesh.x)
            nDisplacement_y.Add(load_mesh.y)
            nDisplacement_z.Add(load_mesh.z)
            ' The function id is stored one higher than Function(0), while load_func_array keeps
            ' the unshifted value; for example, Function(0) = 4 stores 5 here and 4 below.
            nDisplacement_func.Add(load_mesh.Function(0) + 1)

            load_func_array.Add(load_mesh.Function(0))
        Else

            ' Only the three component values differ from the other branch; the id, the on-flags
            ' and the function entries are stored the same way.
            LoadSkew(feNode, feCSys, load_mesh, nX, nY, nZ)

            nDisplacement_id.Add(load_mesh.meshID)
            nDisplacement_xOn.Add(load_mesh.XOn)
            nDisplacement_yOn.Add(load_mesh.YOn)
            nDisplacement_zOn.Add(load_mesh.ZOn)
            nDisplacement_x.Add(nX)
            nDisplacement_y.Add(nY)
            nDisplacement_z.Add(nZ)
            nDisplacement_func.Add(load_mesh.Function(0) + 1)

            load_func_array.Add(load_mesh.Function(0))

        End If

    End Sub
End Module
