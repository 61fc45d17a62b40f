' Stand-in for FEMAP's LoadDefinition entity, read from <loaddefinition> elements of the model
' file:
'   <loaddefinition ID="1" setID="1" loadType="9" title="..." />
' setID names its load set. Its loads are the <loadmesh>, <loadgeom>, <loadntemp> and
' <loadetemp> elements with the same setID and LoadDefinitionID = its ID; NextLoad fills the
' object passed (its kind picks which) with the next of them, in file order.
Public Class LoadDefinition
    Inherits Entity
    Public setID As Integer
    Public loadType As Integer
    Public title As String
    Private ReadOnly _cursor As New Dictionary(Of String, Integer)

    Public Sub New()
        MyBase.New("loaddefinition")
    End Sub

    Friend Overrides Sub Load(e As XElement)
        MyBase.Load(e)
        _cursor.Clear()
    End Sub

    Public Function NextLoad(ByRef pDispatch As Object) As Integer
        Dim load As Entity = pDispatch
        Dim tag = load.GetType().Name.ToLowerInvariant()
        Dim defID = ID, sid = setID
        Dim loads = ModelFile.Load().Root.Elements().Where(
            Function(x) String.Equals(x.Name.LocalName, tag, StringComparison.OrdinalIgnoreCase) _
                AndAlso CInt(ModelFile.Parse(If(x.@setID, "0"), GetType(Integer))) = sid _
                AndAlso CInt(ModelFile.Parse(If(x.@LoadDefinitionID, "0"), GetType(Integer))) = defID).ToList()
        Dim k = 0
        _cursor.TryGetValue(tag, k)
        If k >= loads.Count Then Return zReturnCode.FE_FAIL
        load.Load(loads(k))
        _cursor(tag) = k + 1
        Return zReturnCode.FE_OK
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feLoadDefinition As LoadDefinition
        Get
            Return New LoadDefinition()
        End Get
    End Property
End Class
