' Stand-in for FEMAP's BCSet entity, read from <bcset ID ...> elements of the model file:
' <bcset ID="1" active="true" combination="2 3" />; the set marked active is the active one,
' a set with a combination list combines those sets. Its nodal constraints are <bcnode> elements
' with its ID as setID.
Public Class BCSet
    Inherits Entity
    Public title As String
    Public combination() As Integer = {}
    Private expandedSet As Boolean
    Private nextBCNode As Integer

    Public Sub New()
        MyBase.New("bcset")
    End Sub

    ' ID of the active constraint set, 0 when none.
    Public ReadOnly Property Active As Integer
        Get
            Return ActiveID("bcset")
        End Get
    End Property

    Friend Shared Function ActiveID(tag As String) As Integer
        Dim e = ModelFile.Entities(tag).FirstOrDefault(Function(x) x.Attributes().Any(Function(a) String.Equals(a.Name.LocalName, "active", StringComparison.OrdinalIgnoreCase) AndAlso CBool(ModelFile.Parse(a.Value, GetType(Boolean)))))
        Return If(e Is Nothing, 0, ModelFile.IdOf(e))
    End Function

    Public ReadOnly Property IsCombination As Boolean
        Get
            Return combination.Length > 0
        End Get
    End Property

    Public Function GetCombination(ByRef nCombo As Integer, ByRef nSetID As Object) As Integer
        nCombo = combination.Length
        nSetID = combination.ToArray()
        Return If(nCombo > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function

    ' Constraints here are held on nodes already, so expanding changes no data.
    Public Function Expand() As Integer
        expandedSet = True
        Return zReturnCode.FE_OK
    End Function

    Public Function Compress() As Integer
        expandedSet = False
        Return zReturnCode.FE_OK
    End Function

    ' Restarts the walk over this set's constraints (FT_BCO: nodal constraints).
    Public Function ResetNextBC(enDataType As Integer, bOtherBCOnly As Boolean, bIncludeExpanded As Boolean) As Integer
        nextBCNode = 0
        Return zReturnCode.FE_OK
    End Function

    ' Fills bc with this set's next nodal constraint.
    Public Function NextBC(ByRef pDispatch As Object) As Integer
        Dim bc As BCNode = pDispatch
        Dim current = nextBCNode
        Dim e = BCNode.OfSet(ID).FirstOrDefault(Function(x) ModelFile.IdOf(x) > current)
        If e Is Nothing Then Return zReturnCode.FE_FAIL
        bc.Load(e)
        nextBCNode = bc.ID
        Return zReturnCode.FE_OK
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feBCSet As BCSet
        Get
            Return New BCSet()
        End Get
    End Property
End Class
