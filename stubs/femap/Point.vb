' Stand-in for FEMAP's Point entity, read from <point ID ...> elements of the model file.
Public Class Point
    Inherits Entity

    Public Sub New()
        MyBase.New("point")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property fePoint As Point
        Get
            Return New Point()
        End Get
    End Property
End Class
