''' <summary>
''' Inlet turbulence condition record tagged with base type code 6. It stores point, curve, surface
''' and node id arrays, a load string, time function and apply-to integers, two text fields named
''' k_energy and e_dissipation, and three Doubles for intensity, velocity and length scale. Each
''' member only reads or replaces one field, so the class computes no quantity from the numeric
''' inputs.
''' </summary>
Public Class bc_inlet_turbulence
    Inherits bc
    ''' <summary>
    ''' All four id arrays are kept by reference rather than copied, so a caller that mutates an
    ''' array after passing it will see that change through getPoint, getCurve, getSurface or
    ''' getNode, and any of them may be Nothing.
    ''' </summary>
    Private point() As Integer
    Private curve() As Integer
    Private surface() As Integer
    Private node() As Integer
    ''' <summary>
    ''' load, k_energy and e_dissipation are text rather than numbers and are stored without
    ''' parsing, so whatever string is passed, including Nothing, comes back unchanged from the
    ''' matching getter.
    ''' </summary>
    Private load As String
    Private time_func As Integer
    Private apply_to As Integer
    Private k_energy As String
    Private e_dissipation As String
    ''' <summary>
    ''' intensity, velocity and length_scale are independent: changing velocity through setVelocity
    ''' leaves the other two and the text fields as they were, since no setter touches a second
    ''' field.
    ''' </summary>
    Private intensity As Double
    Private velocity As Double
    Private length_scale As Double

    Public Sub New(ByVal pID As Integer, ByVal pPoint() As Integer, ByVal pCurve() As Integer, ByVal pSurface() As Integer, ByVal pNode() As Integer, ByVal pLoad As String, ByVal pTime_func As Integer, ByVal pApply_to As Integer, ByVal pK_energy As String, ByVal pE_dissipation As String, ByVal pIntensity As Double, ByVal pVelocity As Double, ByVal pLength_scale As Double)
        MyBase.New(pID, 6)
        point = pPoint
        curve = pCurve
        surface = pSurface
        node = pNode
        load = pLoad
        time_func = pTime_func
        apply_to = pApply_to
        k_energy = pK_energy
        e_dissipation = pE_dissipation
        intensity = pIntensity
        velocity = pVelocity
        length_scale = pLength_scale
    End Sub
    Public Function getPoint() As Integer()
        Return point
    End Function
    Public Function getCurve() As Integer()
        Return curve
    End Function
    Public Function getSurface() As Integer()
        Return surface
    End Function
    Public Function getNode() As Integer()
        Return node
    End Function
    Public Function getLoad() As String
        Return load
    End Function
    Public Function getTime_func() As Integer
        Return time_func
    End Function
    Public Function getApply_to() As Integer
        Return apply_to
    End Function
    Public Function getK_energy() As String
        Return k_energy
    End Function
    Public Function getE_dissipation() As String
        Return e_dissipation
    End Function
    Public Function getIntensity() As Double
        Return intensity
    End Function
    Public Function getVelocity() As Double
        Return velocity
    End Function
    Public Function getLength_scale() As Double
        Return length_scale
    End Function
    Public Sub setPoint(ByVal pPoint() As Integer)
        point = pPoint
    End Sub
    Public Sub setCurve(ByVal pCurve() As Integer)
        curve = pCurve
    End Sub
    Public Sub setSurface(ByVal pSurface() As Integer)
        surface = pSurface
    End Sub
    Public Sub setNode(ByVal pNode() As Integer)
        node = pNode
    End Sub
    Public Sub setLoad(ByVal pLoad As String)
        load = pLoad
    End Sub
    Public Sub setTime_func(ByVal pTime_func As Integer)
        time_func = pTime_func
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
    Public Sub setK_energy(ByVal pK_energy As String)
        k_energy = pK_energy
    End Sub
    Public Sub setE_dissipation(ByVal pE_dissipation As String)
        e_dissipation = pE_dissipation
    End Sub
    Public Sub setIntensity(ByVal pIntensity As Double)
        intensity = pIntensity
    End Sub
    Public Sub setVelocity(ByVal pVelocity As Double)
        velocity = pVelocity
    End Sub
    Public Sub setLength_scale(ByVal pLength_scale As Double)
        length_scale = pLength_scale
    End Sub
End Class
