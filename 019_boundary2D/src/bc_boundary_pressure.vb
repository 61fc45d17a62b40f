''' <summary>
''' Stores one boundary-pressure condition as a bc whose type code is 3. It adds curve, element and
''' edge index arrays, a magnitude, a direction code, a time-function number and an apply-to code.
''' Values enter through the constructor or the setters and come back unchanged through the getters,
''' with no checking or computation in between.
''' </summary>
Public Class bc_boundary_pressure
    Inherits bc
    Private curve() As Integer
    Private elemID() As Integer
    Private edgeID() As Integer
    Private magnitude As Double
    Private direction As Integer
    Private time_func As Integer
    Private apply_to As Integer

    Sub New(ByVal pID As Integer, ByVal pCurve() As Integer, ByVal pElemID() As Integer, ByVal pEdgeID() As Integer, ByVal pMagnitude As Double, ByVal pDirection As Integer, ByVal pTime_func As Integer, ByVal pApply_to As Integer)
        ' Passing 3 here fixes the code that getBCtype reports for every instance, since bc offers
        ' no way to change it later.
        MyBase.New(pID, 3)
        curve = pCurve
        elemID = pElemID
        edgeID = pEdgeID
        magnitude = pMagnitude
        direction = pDirection
        time_func = pTime_func
        apply_to = pApply_to
    End Sub

    ''' <summary>
    ''' Returns the stored array itself, not a copy, so a caller who edits the result edits this
    ''' condition; the same sharing applies to every array getter and setter in this class.
    ''' </summary>
    Function getCurve() As Integer()
        Return curve
    End Function

    Function getElemID() As Integer()
        Return elemID
    End Function

    Function getEdgeID() As Integer()
        Return edgeID
    End Function

    Function getMagnitude() As Double
        Return magnitude
    End Function

    Function getDirection() As Integer
        Return direction
    End Function

    Function getTime_func() As Integer
        Return time_func
    End Function

    Function getApply_to() As Integer
        Return apply_to
    End Function
    'SET#######################################
    Sub setCurve(ByVal pCurve() As Integer)
        curve = pCurve
    End Sub

    Sub setElemID(ByVal pElemID() As Integer)
        elemID = pElemID
    End Sub

    Sub setEdgeID(ByVal pEdgeID() As Integer)
        edgeID = pEdgeID
    End Sub

    Sub setMagnitude(ByVal pMagnitude As Double)
        magnitude = pMagnitude
    End Sub

    Sub setDirection(ByVal pDirection As Integer)
        direction = pDirection
    End Sub

    Sub setTime_func(ByVal pTime_func As Integer)
        time_func = pTime_func
    End Sub

    Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
