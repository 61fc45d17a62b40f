' Stand-in for FEMAP's function entity, read from <function ID type title x y> elements.
Public Class [Function]
    Inherits Entity
    Public type As Integer
    Public title As String
    Friend x() As Double = {}
    Friend y() As Double = {}

    Public Sub New()
        MyBase.New("function")
    End Sub

    Public Function GetFunctionList(ByRef listcount As Integer, ByRef x As Object, ByRef y As Object) As Integer
        listcount = Math.Min(Me.x.Length, Me.y.Length)
        x = Me.x.Take(listcount).ToArray()
        y = Me.y.Take(listcount).ToArray()
        Return zReturnCode.FE_OK
    End Function
End Class
