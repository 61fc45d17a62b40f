' Stand-in for FEMAP's LoadBolt entity, read from <loadbolt ID="region" preload="1000" />
' elements of the model file (its ID is the bolt's connection region).
Public Class LoadBolt
    Inherits Entity
    Public preload As Double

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
