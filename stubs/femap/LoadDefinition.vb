' Stand-in for FEMAP's LoadDefinition entity, read from <loaddefinition ID ...> elements of the model file.
Public Class LoadDefinition
    Inherits Entity

    Public Sub New()
        MyBase.New("loaddefinition")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feLoadDefinition As LoadDefinition
        Get
            Return New LoadDefinition()
        End Get
    End Property
End Class
