' Stand-in for FEMAP's entity sets. Select stands for FEMAP's pick dialog: a plain prompt
' for the IDs, of which only those present in the model count. Each set has an ID that
' other calls resolve back to its contents.
Public Class [Set]
    Private Shared ReadOnly sets As New Dictionary(Of Integer, [Set])
    Private ReadOnly ids As New SortedSet(Of Integer)
    Public ReadOnly ID As Integer
    Public CurrentID As Integer

    Public Sub New()
        SyncLock sets
            ID = sets.Count + 1
            sets(ID) = Me
        End SyncLock
    End Sub

    Friend Shared Function Find(setID As Integer) As [Set]
        Dim s As [Set] = Nothing
        sets.TryGetValue(setID, s)
        Return s
    End Function

    Friend Function Contains(entID As Integer) As Boolean
        Return ids.Contains(entID)
    End Function

    Public Function [Select](entityTYPE As Integer, clear As Boolean, title As String) As Integer
        Dim tag = ModelFile.TagOf(entityTYPE)
        If ModelFile.Entities(tag).Count = 0 Then Return zReturnCode.FE_NOT_EXIST
        If clear Then Me.Clear()
        Dim cancelled As Boolean
        Dim picked = ModelFile.Prompt(title & " (" & tag & " IDs)", cancelled)
        If cancelled Then Return zReturnCode.FE_CANCEL
        For Each i In picked
            If ModelFile.Find(tag, i) IsNot Nothing Then ids.Add(i)
        Next
        CurrentID = 0
        Return If(ids.Count > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function

    ' The next ID in the set, 0 at the end.
    Public Function [Next]() As Integer
        Dim current = CurrentID
        CurrentID = ids.FirstOrDefault(Function(i) i > current)
        Return CurrentID
    End Function

    ' Adds the elements with property nID (FGD_ELEM_BYPROP) or of element type nID (FGD_ELEM_BYTYPE).
    Public Function AddRule(nID As Integer, ruleID As Integer) As Integer
        Dim e As New Elem()
        For Each x In ModelFile.Entities("elem")
            e.Load(x)
            If (ruleID = zGroupDefinitionType.FGD_ELEM_BYPROP AndAlso e.propID = nID) OrElse
               (ruleID = zGroupDefinitionType.FGD_ELEM_BYTYPE AndAlso e.type = nID) Then ids.Add(e.ID)
        Next
        Return zReturnCode.FE_OK
    End Function

    Public Function Add(entID As Integer) As Integer
        ids.Add(entID)
        Return zReturnCode.FE_OK
    End Function

    Public Function AddArray(numID As Integer, arrayID As Object) As Integer
        For i = 0 To numID - 1
            ids.Add(CInt(arrayID(i)))
        Next
        Return zReturnCode.FE_OK
    End Function

    Public Function Count() As Integer
        Return ids.Count
    End Function

    Public Function Clear() As Integer
        ids.Clear()
        CurrentID = 0
        Return zReturnCode.FE_OK
    End Function
End Class
