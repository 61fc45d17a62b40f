' Stand-in for FEMAP's BCEqn entity (a constraint equation), read from
' <bceqn ID="1" setID="1" vnode="1 2" vdof="1 1" vcoefficient="1 -1" /> elements of the model file.
Public Class BCEqn
    Inherits Entity
    Public setID As Integer
    Public vnode() As Integer = {}
    Public vdof() As Integer = {}
    Public vcoefficient() As Double = {}

    Public Sub New()
        MyBase.New("bceqn")
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return vnode.Length
        End Get
    End Property

    ' Walks the equations of the active constraint set.
    Public Shadows Function [Next]() As Integer
        Dim current = ID
        Dim active = BCSet.ActiveID("bcset")
        Dim e = Items().FirstOrDefault(Function(x) ModelFile.IdOf(x) > current AndAlso x.Attributes().Any(Function(a) String.Equals(a.Name.LocalName, "setID", StringComparison.OrdinalIgnoreCase) AndAlso CInt(ModelFile.Parse(a.Value, GetType(Integer))) = active))
        If e Is Nothing Then Return zReturnCode.FE_FAIL
        Load(e)
        Return zReturnCode.FE_OK
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feBCEqn As BCEqn
        Get
            Return New BCEqn()
        End Get
    End Property
End Class
