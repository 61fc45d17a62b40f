' Stand-in for FEMAP's Curve entity, read from <curve> elements of the model file:
'   <curve ID="1" NodeID="1 2 3" elemID="1 2" />
' NodeID lists the nodes meshed on the curve, elemID the planar/solid elements that have an
' edge or face on it (ElementsWithFaces).
Public Class Curve
    Inherits Entity
    Public NodeID() As Integer = {}
    Public elemID() As Integer = {}

    Public Sub New()
        MyBase.New("curve")
    End Sub

    Public Function Nodes(getBoundary As Boolean, getInterior As Boolean, ByRef numNodes As Integer, ByRef nodeIDs As Object) As Integer
        numNodes = NodeID.Length
        nodeIDs = NodeID.ToArray()
        Return If(numNodes > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function

    ' The elements meshed on the curve (elemID).
    Public Function Elements(ByRef numElems As Integer, ByRef elemIDs As Object) As Integer
        numElems = elemID.Length
        elemIDs = elemID.ToArray()
        Return If(numElems > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function

    Public Function ElementsWithFaces(ByRef numElems As Integer, ByRef elemIDs As Object) As Integer
        numElems = elemID.Length
        elemIDs = elemID.ToArray()
        Return If(numElems > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feCurve As Curve
        Get
            Return New Curve()
        End Get
    End Property
End Class
