' Stand-in for FEMAP's Solid entity (solids and volumes), read from <solid> elements of the
' model file:
'   <solid ID="1" NodeID="1 2 3 4 5 6 7 8" elemID="1" />
' NodeID and elemID list the nodes and elements meshed in it.
Public Class Solid
    Inherits Entity
    Public NodeID() As Integer = {}
    Public elemID() As Integer = {}

    Public Sub New()
        MyBase.New("solid")
    End Sub

    Public Function Nodes(getBoundary As Boolean, getInterior As Boolean, ByRef numNodes As Integer, ByRef nodeIDs As Object) As Integer
        numNodes = NodeID.Length
        nodeIDs = NodeID.ToArray()
        Return If(numNodes > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function

    Public Function Elements(ByRef numElems As Integer, ByRef elemIDs As Object) As Integer
        numElems = elemID.Length
        elemIDs = elemID.ToArray()
        Return If(numElems > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feSolid As Solid
        Get
            Return New Solid()
        End Get
    End Property
End Class
