' Stand-in for FEMAP's BCEqn entity, read from <bceqn ID ...> elements of the model file.
Public Class BCEqn
    Inherits Entity

    Public Sub New()
        MyBase.New("bceqn")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feBCEqn As BCEqn
        Get
            Return New BCEqn()
        End Get
    End Property
End Class
