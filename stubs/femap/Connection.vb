' Stand-in for FEMAP's Connection entity, read from <connection ID ...> elements of the model file.
Public Class Connection
    Inherits Entity

    Public Sub New()
        MyBase.New("connection")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feConnection As Connection
        Get
            Return New Connection()
        End Get
    End Property
End Class
