' Stand-in for FEMAP's Solid entity, read from <solid ID ...> elements of the model file.
Public Class Solid
    Inherits Entity

    Public Sub New()
        MyBase.New("solid")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feSolid As Solid
        Get
            Return New Solid()
        End Get
    End Property
End Class
