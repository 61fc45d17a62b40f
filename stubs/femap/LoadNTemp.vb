' Stand-in for FEMAP's LoadNTemp entity, read from <loadntemp ID ...> elements of the model file.
Public Class LoadNTemp
    Inherits Entity

    Public Sub New()
        MyBase.New("loadntemp")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feLoadNTemp As LoadNTemp
        Get
            Return New LoadNTemp()
        End Get
    End Property
End Class
