' Stand-in for FEMAP's Node entity, read from <node> elements of the model file:
'   <node ID="1" x="0" y="0" z="0" outCSys="0" />
' Attributes named like FEMAP's members: x, y, z, defCSys, outCSys, permBC, layer, color, type.
' Sets given by ID (Set) filter GetAllArray.
Public Class Node
    Inherits Entity
    Public x As Double
    Public y As Double
    Public z As Double
    Public defCSys As Integer
    Public outCSys As Integer
    Public permBC As Integer
    Public layer As Integer
    Public color As Integer
    Public type As Integer

    Public Sub New()
        MyBase.New("node")
    End Sub

    ' All nodes (SetID 0) or those of the set with that ID, in ID order; xyz holds x, y, z per node.
    Public Function GetAllArray(SetID As Integer, ByRef numNode As Integer, ByRef entID As Object, ByRef xyz As Object,
                                ByRef layer As Object, ByRef color As Object, ByRef ndType As Object,
                                ByRef defCSys As Object, ByRef outCSys As Object, ByRef permBC As Object) As Integer
        Dim s = If(SetID = 0, Nothing, [Set].Find(SetID))
        Dim list As New List(Of Node)
        For Each e In Items()
            If SetID <> 0 AndAlso (s Is Nothing OrElse Not s.Contains(ModelFile.IdOf(e))) Then Continue For
            Dim nd As New Node()
            nd.Load(e)
            list.Add(nd)
        Next
        Dim n = list.Count
        Dim ids(n - 1), layers(n - 1), colors(n - 1), types(n - 1), defs(n - 1), outs(n - 1), perms(n - 1) As Integer
        Dim coords(3 * n - 1) As Double
        For i = 0 To n - 1
            Dim nd = list(i)
            ids(i) = nd.ID
            coords(3 * i) = nd.x : coords(3 * i + 1) = nd.y : coords(3 * i + 2) = nd.z
            layers(i) = nd.layer : colors(i) = nd.color : types(i) = nd.type
            defs(i) = nd.defCSys : outs(i) = nd.outCSys : perms(i) = nd.permBC
        Next
        numNode = n
        entID = ids : xyz = coords : layer = layers : color = colors : ndType = types
        defCSys = defs : outCSys = outs : permBC = perms
        Return If(n > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feNode As Node
        Get
            Return New Node()
        End Get
    End Property
End Class
