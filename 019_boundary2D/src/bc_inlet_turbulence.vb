''' <summary>
''' Stores one inlet turbulence condition as a bc whose type code is 6. It holds point, curve,
''' surface and node index arrays, a load string, a time-function number and an apply-to code. It
''' also holds two more strings and three Doubles named intensity, velocity and length_scale. The
''' constructor sets all twelve fields, and each has its own getter and setter. No value is parsed,
''' derived or checked against another.
''' </summary>
Public Class bc_inlet_turbulence
    Inherits bc
    Private point() As Integer
    Private curve() As Integer
    Private surface() As Integer
    Private node() As Integer
    ''' <summary>
    ''' load, k_energy and e_dissipation are Strings, so they are kept as raw text and never
    ''' converted to numbers here.
    ''' </summary>
    Private load As String
    Private time_func As Integer
    Private apply_to As Integer
    Private k_energy As String
    Private e_dissipation As String
    ''' <summary>
    ''' intensity, velocity and length_scale are stored separately; nothing here computes one from
    ''' the others, so changing one leaves the rest as they were.
    ''' </summary>
    Private intensity As Double
    Private velocity As Double
    Private length_scale As Double

    ''' <summary>
    ''' pIntensity, pVelocity and pLength_scale are three adjacent Doubles, and pTime_func and
    ''' pApply_to are two adjacent Integers. A misordered call therefore compiles and stores values
    ''' in the wrong fields.
    ''' </summary>
    Sub New(ByVal pID As Integer, ByVal pPoint() As Integer, ByVal pCurve() As Integer, ByVal pSurface() As Integer, ByVal pNode() As Integer, ByVal pLoad As String, ByVal pTime_func As Integer, ByVal pApply_to As Integer, ByVal pK_energy As String, ByVal pE_dissipation As String, ByVal pIntensity As Double, ByVal pVelocity As Double, ByVal pLength_scale As Double)
        ' Type code 6 is passed to bc here and cannot be changed later.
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

    Function getPoint() As Integer()
        Return point
    End Function

    Function getCurve() As Integer()
        Return curve
    End Function

    Function getSurface() As Integer()
        Return surface
    End Function

    Function getNode() As Integer()
        Return node
    End Function

    Function getLoad() As String
        Return load
    End Function

    Function getTime_func() As Integer
        Return time_func
    End Function

    Function getApply_to() As Integer
        Return apply_to
    End Function

    Function getK_energy() As String
        Return k_energy
    End Function

    Function getE_dissipation() As String
        Return e_dissipation
    End Function

    Function getIntensity() As Double
        Return intensity
    End Function

    Function getVelocity() As Double
        Return velocity
    End Function

    Function getLength_scale() As Double
        Return length_scale
    End Function

    ''' <summary>
    ''' Stores the given array reference, not a copy, so edits the caller makes to it afterwards are
    ''' seen through getPoint.
    ''' </summary>
    Sub setPoint(ByVal pPoint() As Integer)
        point = pPoint
    End Sub

    Sub setCurve(ByVal pCurve() As Integer)
        curve = pCurve
    End Sub

    Sub setSurface(ByVal pSurface() As Integer)
        surface = pSurface
    End Sub

    Sub setNode(ByVal pNode() As Integer)
        node = pNode
    End Sub

    Sub setLoad(ByVal pLoad As String)
        load = pLoad
    End Sub

    Sub setTime_func(ByVal pTime_func As Integer)
        time_func = pTime_func
    End Sub

    Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub

    Sub setK_energy(ByVal pK_energy As String)
        k_energy = pK_energy
    End Sub

    Sub setE_dissipation(ByVal pE_dissipation As String)
        e_dissipation = pE_dissipation
    End Sub

    Sub setIntensity(ByVal pIntensity As Double)
        intensity = pIntensity
    End Sub

    Sub setVelocity(ByVal pVelocity As Double)
        velocity = pVelocity
    End Sub

    Sub setLength_scale(ByVal pLength_scale As Double)
        length_scale = pLength_scale
    End Sub
End Class
