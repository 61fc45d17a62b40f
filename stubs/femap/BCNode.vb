' Stand-in for FEMAP's BCNode entity (a nodal constraint), read from
' <bcnode ID="node" setID="set" vdof="1 1 1 0 0 0" /> elements of the model file.
Public Class BCNode
    Inherits Entity
    Public setID As Integer
    Public vdof() As Integer = New Integer(5) {}

    Public Sub New()
        MyBase.New("bcnode")
    End Sub

    Friend Shared Function OfSet(setID As Integer) As List(Of XElement)
        Return ModelFile.Entities("bcnode").Where(Function(e) e.Attributes().Any(Function(a) String.Equals(a.Name.LocalName, "setID", StringComparison.OrdinalIgnoreCase) AndAlso CInt(ModelFile.Parse(a.Value, GetType(Integer))) = setID)).ToList()
    End Function

    ' Walks the nodal constraints of the active constraint set.
    Public Shadows Function [Next]() As Integer
        Dim current = ID
        Dim e = OfSet(BCSet.ActiveID("bcset")).FirstOrDefault(Function(x) ModelFile.IdOf(x) > current)
        If e Is Nothing Then Return zReturnCode.FE_FAIL
        Load(e)
        Return zReturnCode.FE_OK
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feBCNode As BCNode
        Get
            Return New BCNode()
        End Get
    End Property
End Class
