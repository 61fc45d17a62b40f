' Stand-in for FEMAP's LoadETemp entity (elemental temperatures), read from <loadetemp>
' elements of the model file:
'   <loadetemp ID="1" setID="1" LoadDefinitionID="1" temp="300" />
' ID is the element. 002 only makes one (nothing of it is read).
Public Class LoadETemp
    Inherits Entity
    Public setID As Integer
    Public LoadDefinitionID As Integer
    Public temp As Double

    Public Sub New()
        MyBase.New("loadetemp")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feLoadETemp As LoadETemp
        Get
            Return New LoadETemp()
        End Get
    End Property
End Class
