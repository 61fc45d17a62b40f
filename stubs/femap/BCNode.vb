' Stand-in for FEMAP's BCNode entity, read from <bcnode ID ...> elements of the model file.
Public Class BCNode
    Inherits Entity

    Public Sub New()
        MyBase.New("bcnode")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feBCNode As BCNode
        Get
            Return New BCNode()
        End Get
    End Property
End Class
