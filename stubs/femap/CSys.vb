' Stand-in for FEMAP's CSys entity, read from <csys ID ...> elements of the model file.
Public Class CSys
    Inherits Entity

    Public Sub New()
        MyBase.New("csys")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feCSys As CSys
        Get
            Return New CSys()
        End Get
    End Property
End Class
