' Stand-in for FEMAP's Node entity, read from <node ID ...> elements of the model file.
Public Class Node
    Inherits Entity

    Public Sub New()
        MyBase.New("node")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feNode As Node
        Get
            Return New Node()
        End Get
    End Property
End Class
