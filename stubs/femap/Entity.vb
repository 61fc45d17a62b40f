' Stand-in for FEMAP's entity objects: Get / Next / Reset / Exist / CountSet over the
' model file's elements of one kind; each object keeps its own position (its ID).
Public MustInherit Class Entity
    Public ID As Integer
    Private ReadOnly kind As String

    Protected Sub New(kind As String)
        Me.kind = kind
    End Sub

    Friend Function Items() As List(Of XElement)
        Return ModelFile.Entities(kind)
    End Function

    Friend Overridable Sub Load(e As XElement)
        ModelFile.Fill(Me, e)
    End Sub

    Public Function [Get](entID As Integer) As Integer
        Dim e = ModelFile.Find(kind, entID)
        If e Is Nothing Then Return zReturnCode.FE_FAIL
        Load(e)
        Return zReturnCode.FE_OK
    End Function

    Public Function Exist(entID As Integer) As Integer
        Return If(ModelFile.Find(kind, entID) Is Nothing, zReturnCode.FE_FAIL, zReturnCode.FE_OK)
    End Function

    ' Loads the entity with the next higher ID; 0 at the end.
    Public Function [Next]() As Integer
        Dim current = ID
        Dim e = Items().FirstOrDefault(Function(x) ModelFile.IdOf(x) > current)
        If e Is Nothing Then Return zReturnCode.FE_FAIL
        Load(e)
        Return zReturnCode.FE_OK
    End Function

    Public Function Reset() As Integer
        ID = 0
        Return zReturnCode.FE_OK
    End Function

    Public Function First() As Integer
        Reset()
        Return [Next]()
    End Function

    Public Function CountSet() As Integer
        Return Items().Count
    End Function
End Class
