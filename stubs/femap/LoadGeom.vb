' Stand-in for FEMAP's LoadGeom entity, read from <loadgeom ID ...> elements of the model file.
Public Class LoadGeom
    Inherits Entity

    Public Sub New()
        MyBase.New("loadgeom")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feLoadGeom As LoadGeom
        Get
            Return New LoadGeom()
        End Get
    End Property
End Class
