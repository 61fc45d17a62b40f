' Stand-in for FEMAP's Elem entity, read from <elem ID ...> elements of the model file.
Public Class Elem
    Inherits Entity

    Public Sub New()
        MyBase.New("elem")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feElem As Elem
        Get
            Return New Elem()
        End Get
    End Property
End Class
