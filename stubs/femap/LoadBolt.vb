' Stand-in for FEMAP's LoadBolt entity, read from <loadbolt ID ...> elements of the model file.
Public Class LoadBolt
    Inherits Entity

    Public Sub New()
        MyBase.New("loadbolt")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feLoadBolt As LoadBolt
        Get
            Return New LoadBolt()
        End Get
    End Property
End Class
