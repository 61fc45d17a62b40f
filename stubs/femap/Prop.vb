' Stand-in for FEMAP's property entity, read from <prop ID type title matlID ...> elements.
Public Class Prop
    Inherits Entity
    Public type As Integer
    Public title As String
    Public matlID As Integer
    ' pval: property values by index; flagI: flags (flagI(1) beam shape); refCS: reference system.
    Public pval() As Double = New Double(99) {}
    Public flagI() As Integer = New Integer(3) {}
    Public refCS As Integer

    Public Sub New()
        MyBase.New("prop")
    End Sub
End Class
