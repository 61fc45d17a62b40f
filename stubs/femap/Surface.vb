' Stand-in for FEMAP's Surface entity, read from <surface ID ...> elements of the model file.
Public Class Surface
    Inherits Entity

    Public Sub New()
        MyBase.New("surface")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feSurface As Surface
        Get
            Return New Surface()
        End Get
    End Property
End Class
