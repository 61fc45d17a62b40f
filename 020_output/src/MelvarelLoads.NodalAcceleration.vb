' Collects one nodal acceleration load into ten parallel lists, one entry per list per call, so
' index k in every list describes the same load. The node's output coordinate system decides
' whether the load's own x, y, z components or the values in x, y, z after LoadSkew are stored.
Partial Module MelvarelLoads


    Public Sub LoadMesh_Case07(ByVal load_mesh, ByVal nAcceleration_id, ByVal nAcceleration_xOn, ByVal nAcceleration_yOn, ByVal nAcceleration_zOn, _
                               ByVal nAcceleration_x, ByVal nAcceleration_y, ByVal nAcceleration_z, ByVal nAcceleration_func, ByVal load_func_array)
        Dim feNode As femap.Node = App.feNode
        Dim Coordinate As femap.CSys = App.feCSys ''坐标系
        Dim x As Double, y As Double, z As Double
        Dim i As Integer
        ' Loads the node whose ID equals the load's meshID so its outCSys can be tested.
        feNode.Get(load_mesh.meshID)
        If feNode.outCSys = 0 Then
            nAcceleration_id.Add(load_mesh.meshID)
            nAcceleration_xOn.Add(load_mesh.XOn)
            nAcceleration_yOn.Add(load_mesh.YOn)
            nAcceleration_zOn.Add(load_mesh.ZOn)
            nAcceleration_x.Add(load_mesh.x)
            nAcceleration_y.Add(load_mesh.y)
            nAcceleration_z.Add(load_mesh.z)
            ' Stores the function ID plus one, so function 0 becomes 1, while load_func_array
            ' receives the unchanged ID.
            nAcceleration_func.Add(load_mesh.[Function](0) + 1)
            i = 0
            load_func_array.Add(load_mesh.[Function](i))
        Else
            '如果节点自身存在坐标系的话在消除
            LoadSkew(feNode, Coordinate, load_mesh, x, y, z)

            nAcceleration_id.Add(load_mesh.meshID)
            nAcceleration_xOn.Add(load_mesh.XOn)
            nAcceleration_yOn.Add(load_mesh.YOn)
            nAcceleration_zOn.Add(load_mesh.ZOn)
            nAcceleration_x.Add(x)
            nAcceleration_y.Add(y)
            nAcceleration_z.Add(z)
            nAcceleration_func.Add(load_mesh.[Function](0) + 1)
            i = 0
            load_func_array.Add(load_mesh.[Function](i))
        End If
    End Sub

End Module
