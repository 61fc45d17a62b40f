' Stand-in for FEMAP's Curve entity, read from <curve ID ...> elements of the model file.
Public Class Curve
    Inherits Entity

    Public Sub New()
        MyBase.New("curve")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feCurve As Curve
        Get
            Return New Curve()
        End Get
    End Property
End Class
