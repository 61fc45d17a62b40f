''' <summary>
''' Boundary-pressure condition record: the constructor tags the instance with base type code 3 and
''' stores a surface list, element and face id lists, a scalar magnitude, and integer direction,
''' time function and apply-to values. Every member after construction is a plain getter or setter
''' over those fields, with no validation or derived values.
''' </summary>
Public Class bc_boundary_pressure
    Inherits bc
    ''' <summary>
    ''' Arrays here are held by reference: the constructor and setters keep the caller's array
    ''' object, and getters hand back that same object, so if a caller later writes 5 into element 0
    ''' of the array it passed, getSurface()(0) also returns 5.
    ''' </summary>
    Private surface() As Integer
    Private elemID() As Integer
    Private faceID() As Integer
    Private magnitude As Double
    Private direction As Integer
    Private time_func As Integer
    Private apply_to As Integer

    Public Sub New(ByVal pID As Integer, ByVal pSurface() As Integer, ByVal pElemID() As Integer, ByVal pFaceID() As Integer, ByVal pMagnitude As Double, ByVal pDirection As Integer, ByVal pTime_func As Integer, ByVal pApply_to As Integer)
        MyBase.New(pID, 3)
        surface = pSurface
        elemID = pElemID
        faceID = pFaceID
        magnitude = pMagnitude
        direction = pDirection
        time_func = pTime_func
        apply_to = pApply_to
    End Sub
    Public Function getSurface() As Integer()
        Return surface
    End Function
    Public Function getElemID() As Integer()
        Return elemID
    End Function
    Public Function getFaceID() As Integer()
        Return faceID
    End Function
    Public Function getMagnitude() As Double
        Return magnitude
    End Function
    Public Function getDirection() As Integer
        Return direction
    End Function
    Public Function getTime_func() As Integer
        Return time_func
    End Function
    Public Function getApply_to() As Integer
        Return apply_to
    End Function
    Public Sub setSurface(ByVal pSurface() As Integer)
        surface = pSurface
    End Sub
    Public Sub setElemID(ByVal pElemID() As Integer)
        elemID = pElemID
    End Sub
    Public Sub setFaceID(ByVal pFaceID() As Integer)
        faceID = pFaceID
    End Sub
    Public Sub setMagnitude(ByVal pMagnitude As Double)
        magnitude = pMagnitude
    End Sub
    Public Sub setDirection(ByVal pDirection As Integer)
        direction = pDirection
    End Sub
    Public Sub setTime_func(ByVal pTime_func As Integer)
        time_func = pTime_func
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
