' Stand-in for FEMAP's Matl entity, read from <matl ID ...> elements of the model file.
Public Class Matl
    Inherits Entity
    ' mmat: the material's value array ("v0 v1 ..."), readable before the first Get/Next.
    Public mmat() As Double = New Double(199) {}

    Public Sub New()
        MyBase.New("matl")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feMatl As Matl
        Get
            Return New Matl()
        End Get
    End Property
End Class
