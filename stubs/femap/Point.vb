' Stand-in for FEMAP's Point entity, read from <point> elements of the model file:
'   <point ID="1" x="0" y="0" z="0" NodeID="5" />
' NodeID lists the nodes meshed on the point.
Public Class Point
    Inherits Entity
    Public x As Double
    Public y As Double
    Public z As Double
    Public NodeID() As Integer = {}

    Public Sub New()
        MyBase.New("point")
    End Sub

    Public Function Nodes(ByRef numNodes As Integer, ByRef nodeIDs As Object) As Integer
        numNodes = NodeID.Length
        nodeIDs = NodeID.ToArray()
        Return If(numNodes > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property fePoint As Point
        Get
            Return New Point()
        End Get
    End Property
End Class
