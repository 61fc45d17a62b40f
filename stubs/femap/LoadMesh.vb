' Stand-in for FEMAP's LoadMesh entity, read from <loadmesh> elements of the model file:
'   <loadmesh ID="1" setID="1" LoadDefinitionID="1" type="10" meshID="5" HeatFlux="2.5" LoadFunction="1" />
' meshID is the node or element the load is on, type its zLoadType, FaceNumber the element
' face; values named like FEMAP's members. expanded="1" marks a load FEMAP makes when the set
' is expanded (listed by Next only between LoadSet.Expand and Compress). Next walks the loads of
' setID (0: the active load set) in ID order.
Public Class LoadMesh
    Inherits Entity
    Public setID As Integer
    Public LoadDefinitionID As Integer
    Public type As Integer
    Public meshID As Integer
    Public expanded As Boolean
    Public FaceNumber As Integer
    Public LoadFunction As Integer
    Public HeatFlux As Double
    Public temp As Double
    Public TempVsTime As Integer
    Public ConvectionCoeff As Double
    Public Emissivity As Double
    Public EmissivityFunc As Integer
    Public ViewFactor As Double
    Public ViewFactorVsTime As Integer
    Public AbsorptivityVsTemp As Integer
    ' vload: the load's values (x y z of a nodal load, corner pressures, line-load ends); an
    ' element may give them as x, y, z instead. XOn/YOn/ZOn: active components; CSys: the load's
    ' system; Pressure/CornerPressure; vdof(0): line-load direction; HeatGen.
    Public vload() As Double = New Double(4) {}
    Public XOn As Boolean
    Public YOn As Boolean
    Public ZOn As Boolean
    Public CSys As Integer
    Public Pressure As Double
    Public CornerPressure As Boolean
    Public vdof() As Integer = New Integer(2) {}
    Public HeatGen As Double

    Public Sub New()
        MyBase.New("loadmesh")
    End Sub

    Friend Overrides Sub Load(e As XElement)
        MyBase.Load(e)
        For k = 0 To 2
            Dim a = e.Attribute(New String() {"x", "y", "z"}(k))
            If a IsNot Nothing Then vload(k) = CDbl(ModelFile.Parse(a.Value, GetType(Double)))
        Next
    End Sub

    Public ReadOnly Property x As Double
        Get
            Return vload(0)
        End Get
    End Property

    Public ReadOnly Property y As Double
        Get
            Return vload(1)
        End Get
    End Property

    Public ReadOnly Property z As Double
        Get
            Return vload(2)
        End Get
    End Property

    Public Overloads Function load(nVectorIndex As Integer) As Double
        Return vload(nVectorIndex)
    End Function

    ' The load's function ID (as the default member).
    Public ReadOnly Property [Function](nVectorIndex As Integer) As Integer
        Get
            Return LoadFunction
        End Get
    End Property

    ' Default member: the load's function ID.
    Default Public ReadOnly Property Item(nVectorIndex As Integer) As Integer
        Get
            Return LoadFunction
        End Get
    End Property

    Public Shadows Function [Next]() As Integer
        Dim sid = If(setID = 0, LoadSet.ActiveID(), setID)
        Dim current = ID, keep = setID
        Dim e = Items().FirstOrDefault(
            Function(x) ModelFile.IdOf(x) > current _
                AndAlso CInt(ModelFile.Parse(If(x.@setID, "0"), GetType(Integer))) = sid _
                AndAlso (Not CBool(ModelFile.Parse(If(x.@expanded, "0"), GetType(Boolean))) OrElse LoadSet.IsExpanded(sid)))
        If e Is Nothing Then Return zReturnCode.FE_FAIL
        Load(e)
        setID = keep
        Return zReturnCode.FE_OK
    End Function
End Class

Partial Public Class model
    Public ReadOnly Property feLoadMesh As LoadMesh
        Get
            Return New LoadMesh()
        End Get
    End Property
End Class
