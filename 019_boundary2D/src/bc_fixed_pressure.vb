''' <summary>
''' Stores one fixed-pressure condition as a bc whose type code is 4. It adds point, curve, surface
''' and node index arrays, a magnitude, a time-function number and an apply-to code. Values pass in
''' through the constructor or setters and back out through the getters unchanged. Nothing is
''' validated, so any of the four arrays may be Nothing or empty.
''' </summary>
Public Class bc_fixed_pressure
    Inherits bc
    Private point() As Integer
    Private curve() As Integer
    Private surface() As Integer
    Private node() As Integer
    Private magnitude As Double
    Private time_func As Integer
    Private apply_to As Integer

    Sub New(ByVal pID As Integer, ByVal pPoint() As Integer, ByVal pCurve() As Integer, ByVal pSurface() As Integer, ByVal pNode() As Integer, ByVal pMagnitude As Double, ByVal pTime_func As Integer, ByVal pApply_to As Integer)
        ' Type code 4 is set here and cannot be changed after construction.
        MyBase.New(pID, 4)
        point = pPoint
        curve = pCurve
        surface = pSurface
        node = pNode
        magnitude = pMagnitude
        time_func = pTime_func
        apply_to = pApply_to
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

    Function getMagnitude() As Double
        Return magnitude
    End Function

    Function getTime_func() As Integer
        Return time_func
    End Function

    Function getApply_to() As Integer
        Return apply_to
    End Function

    'SET#######################################
    Sub setPoint(ByVal pPoint() As Integer)
        ' Keeps the caller's array reference rather than a copy, so later changes to that array
        ' show up through getPoint.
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

    Sub setMagnitude(ByVal pMagnitude As Double)
        magnitude = pMagnitude
    End Sub

    Sub setTime_func(ByVal pTime_func As Integer)
        time_func = pTime_func
    End Sub

    Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
