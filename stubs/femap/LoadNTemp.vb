' Stand-in for FEMAP's LoadNTemp entity (nodal temperatures), read from <loadntemp> elements of
' the model file:
'   <loadntemp ID="1" setID="1" LoadDefinitionID="1" temp="300" Function="1" />
' ID is the node; Function the function ID; expanded="1" as for LoadMesh.
Public Class LoadNTemp
    Inherits Entity
    Public setID As Integer
    Public LoadDefinitionID As Integer
    Public temp As Double
    Public [Function] As Integer
    Public expanded As Boolean

    Public Sub New()
        MyBase.New("loadntemp")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feLoadNTemp As LoadNTemp
        Get
            Return New LoadNTemp()
        End Get
    End Property
End Class
