' Stand-in for FEMAP's ConnectionProp entity, read from <connectionprop ID ...> elements of the model file.
Public Class ConnectionProp
    Inherits Entity

    Public Sub New()
        MyBase.New("connectionprop")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feConnectionProp As ConnectionProp
        Get
            Return New ConnectionProp()
        End Get
    End Property
End Class
