' Stand-in for FEMAP's Connection entity (connector), read from
' <connection ID="1" propID="5" region="1 2" /> elements: region = target and contactor region IDs.
Public Class Connection
    Inherits Entity
    Public propID As Integer
    Public region() As Integer = New Integer(1) {}

    Public Sub New()
        MyBase.New("connection")
    End Sub

    ' Connection(0) / Connection(1): the target / contactor region ID.
    Default Public ReadOnly Property Item(nIndex As Integer) As Integer
        Get
            Return region(nIndex)
        End Get
    End Property
End Class

Partial Public Class model
    Public ReadOnly Property feConnection As Connection
        Get
            Return New Connection()
        End Get
    End Property
End Class
