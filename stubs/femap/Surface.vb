' Stand-in for FEMAP's Surface entity, read from <surface> elements of the model file:
'   <surface ID="1" NodeID="1 2 3 4" elemID="1 2" faceID="1 1" />
' NodeID lists the nodes meshed on the surface; elemID/faceID are parallel lists of the element
' faces on it (a planar element meshed on the surface gives face 1). ElementFaces keeps planar
' (topology 2-5) and/or solid (6-12) elements as asked; Elements gives each element once.
Public Class Surface
    Inherits Entity
    Public NodeID() As Integer = {}
    Public elemID() As Integer = {}
    Public faceID() As Integer = {}

    Public Sub New()
        MyBase.New("surface")
    End Sub

    Public Function Nodes(getBoundary As Boolean, getInterior As Boolean, ByRef numNodes As Integer, ByRef nodeIDs As Object) As Integer
        numNodes = NodeID.Length
        nodeIDs = NodeID.ToArray()
        Return If(numNodes > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function

    Public Function Elements(ByRef numElems As Integer, ByRef elemIDs As Object) As Integer
        Dim ids = elemID.Distinct().ToArray()
        numElems = ids.Length
        elemIDs = ids
        Return If(numElems > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function

    Public Function ElementFaces(getPlaneElem As Boolean, getSolidElem As Boolean, requireElemAttach As Boolean,
                                 ByRef numFaces As Integer, ByRef elemIDs As Object, ByRef faceIDs As Object) As Integer
        Dim es As New List(Of Integer), fs As New List(Of Integer)
        Dim e As New Elem()
        For i = 0 To Math.Min(elemID.Length, faceID.Length) - 1
            If e.Get(elemID(i)) <> zReturnCode.FE_OK Then Continue For
            Dim planar = e.topology >= zTopologyType.FTO_TRIA3 AndAlso e.topology <= zTopologyType.FTO_QUAD8
            Dim solid = e.topology >= zTopologyType.FTO_TETRA4 AndAlso e.topology <= zTopologyType.FTO_BRICK20
            If (planar AndAlso getPlaneElem) OrElse (solid AndAlso getSolidElem) Then
                es.Add(elemID(i))
                fs.Add(faceID(i))
            End If
        Next
        numFaces = es.Count
        elemIDs = es.ToArray()
        faceIDs = fs.ToArray()
        Return If(numFaces > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feSurface As Surface
        Get
            Return New Surface()
        End Get
    End Property
End Class
