' Stand-in for FEMAP's LoadMesh entity, read from <loadmesh ID ...> elements of the model file.
Public Class LoadMesh
    Inherits Entity

    Public Sub New()
        MyBase.New("loadmesh")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feLoadMesh As LoadMesh
        Get
            Return New LoadMesh()
        End Get
    End Property
End Class
