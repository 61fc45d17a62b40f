''' <summary>
''' Initial temperature, type code 3: one magnitude on surfaces or elements.
''' </summary>
Public Class initial_temperature
    Inherits initial
    Private surface() As Integer
    Private element() As Integer
    Private magnitude As Double
    Private apply_to As Integer

    ''' <summary>
    ''' Each target array is stored as passed, Nothing included, and is shared with the caller.
    ''' </summary>
    Public Sub New(ByVal pID As Integer, ByVal pSurface() As Integer, ByVal pElement() As Integer, ByVal pMagnitude As Double, ByVal pApply_to As Integer)
        MyBase.New(pID, 3)
        surface = pSurface
        element = pElement
        magnitude = pMagnitude
        apply_to = pApply_to
    End Sub
    Public Function getSurface() As Integer()
        Return surface
    End Function
    Public Function getElement() As Integer()
        Return element
    End Function
    Public Function getMagnitude() As Double
        Return magnitude
    End Function
    Public Function getApply_to() As Integer
        Return apply_to
    End Function
    Public Sub setSurface(ByVal pSurface() As Integer)
        surface = pSurface
    End Sub
    Public Sub setElement(ByVal pElement() As Integer)
        element = pElement
    End Sub
    Public Sub setMagnitude(ByVal pMagnitude As Double)
        magnitude = pMagnitude
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
