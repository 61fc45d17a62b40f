''' <summary>
''' Initial velocity, type code 1: X, Y and Z components on surfaces or elements.
''' </summary>
Public Class initial_velocity
    Inherits initial
    Private surface() As Integer
    Private element() As Integer
    Private x As Double
    Private y As Double
    Private z As Double
    Private apply_to As Integer

    ''' <summary>
    ''' Each target array is stored as passed, Nothing included, and is shared with the caller.
    ''' </summary>
    Public Sub New(ByVal pID As Integer, ByVal pSurface() As Integer, ByVal pElement() As Integer, ByVal pX As Double, ByVal pY As Double, ByVal pZ As Double, ByVal pApply_to As Integer)
        ' The type code 1 goes to the base class, which has no setter for it, so getInitialType
        ' returns 1 for every instance of this class.
        MyBase.New(pID, 1)
        surface = pSurface
        element = pElement
        ' The three components are stored as given, with no range or unit check.
        x = pX
        y = pY
        z = pZ
        apply_to = pApply_to
    End Sub
    ''' <summary>
    ''' This returns the stored array itself, not a copy, so changing its elements changes this
    ''' object's targets.
    ''' </summary>
    Public Function getSurface() As Integer()
        Return surface
    End Function
    Public Function getElement() As Integer()
        Return element
    End Function
    Public Function getX() As Double
        Return x
    End Function
    Public Function getY() As Double
        Return y
    End Function
    Public Function getZ() As Double
        Return z
    End Function
    Public Function getApply_to() As Integer
        Return apply_to
    End Function
    ''' <summary>
    ''' The new reference replaces the old one without a copy or a check, and Nothing is accepted.
    ''' </summary>
    Public Sub setSurface(ByVal pSurface() As Integer)
        surface = pSurface
    End Sub
    Public Sub setElement(ByVal pElement() As Integer)
        element = pElement
    End Sub
    Public Sub setX(ByVal pX As Double)
        x = pX
    End Sub
    Public Sub setY(ByVal pY As Double)
        y = pY
    End Sub
    Public Sub setZ(ByVal pZ As Double)
        z = pZ
    End Sub
    ''' <summary>
    ''' Nothing in this class checks apply_to against which target array holds values.
    ''' </summary>
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
