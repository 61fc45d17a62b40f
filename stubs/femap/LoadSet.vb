' Stand-in for FEMAP's LoadSet entity, read from <loadset> elements of the model file:
'   <loadset ID="1" title="..." active="1" BodyDefTempOn="0" BodyDefTemp="0" StefanBoltzmann="0" TempOffset="0" />
' active="1" marks the model's active load set. A set's definitions are the <loaddefinition>
' elements with setID = its ID (see LoadDefinition.vb). Expand makes the set's loads written
' with expanded="1" (the mesh loads FEMAP makes from geometric loads) visible to LoadMesh.Next
' until Compress.
Public Class LoadSet
    Inherits Entity
    Public title As String
    Public BodyDefTempOn As Boolean
    Public BodyDefTemp As Double
    Public StefanBoltzmann As Double
    Public TempOffset As Double
    Private _lastDef As Integer
    Friend Shared ReadOnly _expanded As New HashSet(Of String)

    Public Sub New()
        MyBase.New("loadset")
    End Sub

    Friend Overrides Sub Load(e As XElement)
        MyBase.Load(e)
        _lastDef = 0
    End Sub

    ' ID of the active load set (0 when none is marked).
    Public ReadOnly Property Active As Integer
        Get
            Dim e = Items().FirstOrDefault(Function(x) CBool(ModelFile.Parse(If(x.@active, "0"), GetType(Boolean))))
            Return If(e Is Nothing, 0, ModelFile.IdOf(e))
        End Get
    End Property

    Friend Shared Function ActiveID() As Integer
        Return New LoadSet().Active
    End Function

    ' Fills the passed LoadDefinition with the next definition of this set; 0 at the end.
    Public Function NextLoadDef(ByRef pDispatch As Object) As Integer
        Dim setID = ID, last = _lastDef
        Dim e = ModelFile.Entities("loaddefinition").FirstOrDefault(
            Function(x) CInt(ModelFile.Parse(If(x.@setID, "0"), GetType(Integer))) = setID AndAlso ModelFile.IdOf(x) > last)
        If e Is Nothing Then Return zReturnCode.FE_FAIL
        Dim def As LoadDefinition = pDispatch
        def.Load(e)
        _lastDef = def.ID
        Return zReturnCode.FE_OK
    End Function

    Friend Shared Function IsExpanded(setID As Integer) As Boolean
        Return _expanded.Contains(ModelFile.Path() & "|" & setID)
    End Function

    Public Function Expand() As Integer
        _expanded.Add(ModelFile.Path() & "|" & ID)
        Return zReturnCode.FE_OK
    End Function

    Public Function Compress() As Integer
        _expanded.Remove(ModelFile.Path() & "|" & ID)
        Return zReturnCode.FE_OK
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feLoadSet As LoadSet
        Get
            Return New LoadSet()
        End Get
    End Property
End Class
