' Stand-in for FEMAP's LoadGeom entity, read from <loadgeom> elements of the model file:
'   <loadgeom ID="1" setID="1" LoadDefinitionID="2" geomID="3" HeatFlux="10" LoadFunction="1" />
' geomID is the point, curve or surface the load is on (the definition's loadType says which);
' values named like FEMAP's members.
Public Class LoadGeom
    Inherits Entity
    Public setID As Integer
    Public LoadDefinitionID As Integer
    Public geomID As Integer
    Public temp As Double
    Public TempVsTime As Integer
    Public HeatFlux As Double
    Public LoadFunction As Integer
    Public ConvectionCoeff As Double
    Public Emissivity As Double
    Public EmissivityFunc As Integer
    Public ViewFactor As Double
    Public ViewFactorVsTime As Integer
    Public AbsorptivityVsTemp As Integer
    Public HeatGen As Double

    Public Sub New()
        MyBase.New("loadgeom")
    End Sub
End Class

Partial Public Class model
    Public ReadOnly Property feLoadGeom As LoadGeom
        Get
            Return New LoadGeom()
        End Get
    End Property
End Class
