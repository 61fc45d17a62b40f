' Stand-in for FEMAP's ConnectionRegion entity, read from <connectionregion ID="1" title="..."
' type="0" rigid="false" refNode="0" BoltType="0" listTYPE="8 5" entityID="1 3" faceID="1 0"
' expanded="0 0" /> elements: one contact-list entry per position of the four lists
' (listTYPE: 4 curve, 5 surface, 8 element).
Public Class ConnectionRegion
    Inherits Entity
    Public title As String
    Public type As Integer
    Public rigid As Boolean
    Public refNode As Integer
    Public BoltType As Integer
    Public listTYPE() As Integer = {}
    Public entityID() As Integer = {}
    Public faceID() As Integer = {}
    Public expanded() As Integer = {}

    Public Sub New()
        MyBase.New("connectionregion")
    End Sub

    Public Function IsRigidType() As Integer
        Return If(rigid, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function

    Public Function GetContactList(ByRef listcount As Integer, ByRef listTYPE As Object, ByRef entityID As Object, ByRef faceID As Object, ByRef expanded As Object) As Integer
        listcount = Me.listTYPE.Length
        Dim n = listcount
        Dim pad = Function(a As Integer()) Enumerable.Range(0, n).Select(Function(i) If(i < a.Length, a(i), 0)).ToArray()
        listTYPE = Me.listTYPE.ToArray()
        entityID = pad(Me.entityID)
        faceID = pad(Me.faceID)
        expanded = pad(Me.expanded)
        Return If(n > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feConnectionRegion As ConnectionRegion
        Get
            Return New ConnectionRegion()
        End Get
    End Property
End Class
