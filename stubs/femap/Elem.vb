' Stand-in for FEMAP's Elem entity, read from <elem> elements of the model file:
'   <elem ID="1" propID="1" type="25" topology="8" Nodes="1 2 3 4 5 6 7 8" />
' Attributes are named like FEMAP's members: propID, type (zElementType), topology
' (zTopologyType), Nodes (node IDs slot by slot, up to 20, unused slots 0), layer, color,
' formulation, orient ("x y z"), offset (6 values), release (12 flags), orientID.
' The element's Prop comes from <prop ID=propID>; face normals are computed from the corner
' nodes (<node x y z>); sets given by ID (Set.AddRule) filter GetAllArray.
Public Class Elem
    Inherits Entity
    Public propID As Integer
    Public type As Integer
    Public topology As Integer
    Public Nodes() As Integer = New Integer(19) {}
    Public layer As Integer
    Public color As Integer
    Public formulation As Integer
    Public orient() As Double = New Double(2) {}
    Public offset() As Double = New Double(5) {}
    Public release() As Integer = New Integer(11) {}
    Public orientID As Integer
    ' MaterialAngle/MaterialAngleFlag: shell material angle; RigidInterpolate: a rigid element
    ' (type 29) that interpolates (RBE3), its dependent nodes in Nodes slots 1.. with weight (one
    ' per node, 1 when absent) and connectDOF (6 flags per node).
    Public MaterialAngle As Double
    Public MaterialAngleFlag As Boolean
    Public RigidInterpolate As Boolean
    Public weight() As Double = {}
    Public connectDOF() As Integer = {}

    Public Sub New()
        MyBase.New("elem")
    End Sub

    ' The element's material: the Matl of its property.
    Public Function Matl() As Global.femap.Matl
        Dim m As New Global.femap.Matl()
        m.Get(Prop().matlID)
        Return m
    End Function

    ' Release flags (DOF 1-6 at end A, then end B).
    Public ReadOnly Property vrelease As Integer()
        Get
            Return release
        End Get
    End Property

    ' Nodes of a planar element's face: face 1 in node order, face 2 reversed after the first.
    Public Function GetFaceNodes(nFace As Integer, ByRef faceNodes As Object) As Integer
        Dim v(7) As Integer
        faceNodes = v
        If topology < zTopologyType.FTO_TRIA3 OrElse topology > zTopologyType.FTO_QUAD8 OrElse nFace < 1 OrElse nFace > 2 Then Return zReturnCode.FE_FAIL
        Dim corners = If(topology <= zTopologyType.FTO_TRIA6, 3, 4)
        Dim count = If(topology = zTopologyType.FTO_TRIA6 OrElse topology = zTopologyType.FTO_QUAD8, 2 * corners, corners)
        For k = 0 To count - 1
            v(k) = Nodes(k)
        Next
        If nFace = 2 Then
            Array.Reverse(v, 1, corners - 1)
            If count > corners Then Array.Reverse(v, corners, corners)
        End If
        Return zReturnCode.FE_OK
    End Function

    ' listINDEX 0: the dependent nodes of a rigid element (Nodes slots 1..), their weights and DOFs.
    Public Function GetNodeList(listINDEX As Integer, ByRef nodecount As Integer, ByRef Node As Object, ByRef face As Object, ByRef weight As Object, ByRef dof As Object) As Integer
        Dim ids = Nodes.Skip(1).Where(Function(x) x > 0).ToArray()
        Dim n = ids.Length
        Dim w(n - 1) As Double, d(6 * n - 1) As Integer, f(n - 1) As Integer
        For i = 0 To n - 1
            w(i) = If(i < Me.weight.Length, Me.weight(i), 1.0)
            For k = 0 To 5
                d(6 * i + k) = If(6 * i + k < connectDOF.Length, connectDOF(6 * i + k), 0)
            Next
        Next
        nodecount = n : Node = ids : face = f : weight = w : dof = d
        Return If(n > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function

    ' Default member: the node ID in a slot.
    Default Public ReadOnly Property Item(slot As Integer) As Integer
        Get
            Return Nodes(slot)
        End Get
    End Property

    ' The element's property, loaded from the model.
    Public Function Prop() As Global.femap.Prop
        Dim p As New Global.femap.Prop()
        p.Get(propID)
        Return p
    End Function

    ' Normal of face 1 of a planar element (tria/quad): the unit vector of
    ' (n2 - n1) x (n3 - n1) from its first three corner nodes.
    Public Function GetFaceNormal(nFace As Integer, ByRef normalXYZ As Object) As Integer
        Dim v(2) As Double
        normalXYZ = v
        If topology < zTopologyType.FTO_TRIA3 OrElse topology > zTopologyType.FTO_QUAD8 Then Return zReturnCode.FE_FAIL
        Dim p(2)() As Double
        Dim n As New Node()
        For k = 0 To 2
            If n.Get(Nodes(k)) <> zReturnCode.FE_OK Then Return zReturnCode.FE_FAIL
            p(k) = New Double() {n.x, n.y, n.z}
        Next
        Dim a() As Double = {p(1)(0) - p(0)(0), p(1)(1) - p(0)(1), p(1)(2) - p(0)(2)}
        Dim b() As Double = {p(2)(0) - p(0)(0), p(2)(1) - p(0)(1), p(2)(2) - p(0)(2)}
        v(0) = a(1) * b(2) - a(2) * b(1)
        v(1) = a(2) * b(0) - a(0) * b(2)
        v(2) = a(0) * b(1) - a(1) * b(0)
        Dim len = Math.Sqrt(v(0) * v(0) + v(1) * v(1) + v(2) * v(2))
        If len = 0 Then Return zReturnCode.FE_FAIL
        For k = 0 To 2
            v(k) = v(k) / len
        Next
        Return zReturnCode.FE_OK
    End Function

    ' All elements (SetID 0) or those of the set with that ID, in ID order; per-element arrays
    ' laid out as FEMAP does (orient 3, offset 6, release 12, nodes 20 per element).
    Public Function GetAllArray(SetID As Integer, ByRef numElem As Integer, ByRef entID As Object, ByRef propID As Object,
                                ByRef elemTYPE As Object, ByRef topology As Object, ByRef layer As Object, ByRef color As Object,
                                ByRef formulation As Object, ByRef orient As Object, ByRef offset As Object, ByRef release As Object,
                                ByRef orientSET As Object, ByRef orientID As Object, ByRef Nodes As Object,
                                ByRef connectTYPE As Object, ByRef connectSEG As Object) As Integer
        Dim s = If(SetID = 0, Nothing, [Set].Find(SetID))
        Dim list As New List(Of Elem)
        For Each x In Items()
            If SetID <> 0 AndAlso (s Is Nothing OrElse Not s.Contains(ModelFile.IdOf(x))) Then Continue For
            Dim e As New Elem()
            e.Load(x)
            list.Add(e)
        Next
        Dim n = list.Count
        Dim ids(n - 1), props(n - 1), types(n - 1), topos(n - 1), layers(n - 1), colors(n - 1), forms(n - 1), osets(n - 1), oids(n - 1) As Integer
        Dim orients(3 * n - 1), offsets(6 * n - 1) As Double
        Dim releases(12 * n - 1), nodeSlots(20 * n - 1), ctypes(20 * n - 1), csegs(20 * n - 1) As Integer
        For i = 0 To n - 1
            Dim e = list(i)
            ids(i) = e.ID : props(i) = e.propID : types(i) = e.type : topos(i) = e.topology
            layers(i) = e.layer : colors(i) = e.color : forms(i) = e.formulation : oids(i) = e.orientID
            For k = 0 To 2 : orients(3 * i + k) = e.orient(k) : Next
            For k = 0 To 5 : offsets(6 * i + k) = e.offset(k) : Next
            For k = 0 To 11 : releases(12 * i + k) = e.release(k) : Next
            For k = 0 To Math.Min(19, e.Nodes.Length - 1) : nodeSlots(20 * i + k) = e.Nodes(k) : Next
        Next
        numElem = n
        entID = ids : propID = props : elemTYPE = types : topology = topos : layer = layers : color = colors
        formulation = forms : orient = orients : offset = offsets : release = releases : orientSET = osets
        orientID = oids : Nodes = nodeSlots : connectTYPE = ctypes : connectSEG = csegs
        Return If(n > 0, zReturnCode.FE_OK, zReturnCode.FE_FAIL)
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feElem As Elem
        Get
            Return New Elem()
        End Get
    End Property
End Class
