' Stand-in for FEMAP's ConnectionRegion entity, read from <connectionregion ID ...> elements of the model file.
Public Class ConnectionRegion
    Inherits Entity

    Public Sub New()
        MyBase.New("connectionregion")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feConnectionRegion As ConnectionRegion
        Get
            Return New ConnectionRegion()
        End Get
    End Property
End Class
