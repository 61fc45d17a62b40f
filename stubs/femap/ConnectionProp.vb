' Stand-in for FEMAP's ConnectionProp entity, read from
' <connectionprop ID="5" type="0" title="..." pmat="..." /> elements (type 0 = contact; pmat
' values by index, at least 215 of them).
Public Class ConnectionProp
    Inherits Entity
    Public type As Integer
    Public title As String
    Public pmat() As Double = New Double(214) {}

    Public Sub New()
        MyBase.New("connectionprop")
    End Sub

    ' ConnectionProp(i) = pmat(i).
    Default Public ReadOnly Property Item(nIndex As Integer) As Double
        Get
            Return pmat(nIndex)
        End Get
    End Property
End Class

Partial Public Class model
    Public ReadOnly Property feConnectionProp As ConnectionProp
        Get
            Return New ConnectionProp()
        End Get
    End Property
End Class
