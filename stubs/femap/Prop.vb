' Stand-in for FEMAP's property entity, read from <prop ID type title matlID ...> elements.
Public Class Prop
    Inherits Entity
    Public type As Integer
    Public title As String
    Public matlID As Integer

    Public Sub New()
        MyBase.New("prop")
    End Sub
End Class
