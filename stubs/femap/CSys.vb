' Stand-in for FEMAP's CSys entity, read from <csys> elements of the model file:
'   <csys ID="3" type="0" title="..." origin="0 0 0" matrix="1 0 0 0 1 0 0 0 1" />
' type 0 rectangular, 1 cylindrical, 2 spherical; origin 3 values, matrix 9 values.
Public Class CSys
    Inherits Entity
    Public type As Integer
    Public title As String
    Public origin() As Double = New Double(2) {}
    Public matrix() As Double = New Double(8) {}

    Public Sub New()
        MyBase.New("csys")
    End Sub

    ' x, y, z: the origin.
    Public ReadOnly Property x As Double
        Get
            Return origin(0)
        End Get
    End Property

    Public ReadOnly Property y As Double
        Get
            Return origin(1)
        End Get
    End Property

    Public ReadOnly Property z As Double
        Get
            Return origin(2)
        End Get
    End Property
End Class

Partial Public Class model
    Public ReadOnly Property feCSys As CSys
        Get
            Return New CSys()
        End Get
    End Property
End Class
