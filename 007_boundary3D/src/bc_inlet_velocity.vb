''' <summary>
''' Inlet velocity condition record tagged with base type code 5, storing point, curve, surface and
''' node id arrays, three velocity components as text, and time function and apply-to integers.
''' Accessors map one-to-one to fields with no checks.
''' </summary>
Public Class bc_inlet_velocity
    Inherits bc
    ''' <summary>
    ''' The id arrays are held by reference, so the object and the caller share them; a later write
    ''' into the caller's array is visible through the getter, and any array may be Nothing.
    ''' </summary>
    Private point() As Integer
    Private curve() As Integer
    Private surface() As Integer
    Private node() As Integer
    ''' <summary>
    ''' The x, y and z velocity components are Strings, not Doubles, so this class neither parses
    ''' nor range-checks them; a value like "1.5" is stored and returned as that exact text, and
    ''' each component can be set alone without touching the others.
    ''' </summary>
    Private velocity_x As String
    Private velocity_y As String
    Private velocity_z As String
    Private time_func As Integer
    Private apply_to As Integer

    Public Sub New(ByVal pID As Integer, ByVal pPoint() As Integer, ByVal pCurve() As Integer, ByVal pSurface() As Integer, ByVal pNode() As Integer, ByVal pVelocity_x As String, ByVal pVelocity_y As String, ByVal pVelocity_z As String, ByVal pTime_func As Integer, ByVal pApply_to As Integer)
        ' Base type code 5 is fixed here and cannot be changed later, since the base exposes only
        ' a getter for it.
        MyBase.New(pID, 5)
        point = pPoint
        curve = pCurve
        surface = pSurface
        node = pNode
        velocity_x = pVelocity_x
        velocity_y = pVelocity_y
        velocity_z = pVelocity_z
        time_func = pTime_func
        apply_to = pApply_to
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
    Public Function getVelocity_x() As String
        Return velocity_x
    End Function
    Public Function getVelocity_y() As String
        Return velocity_y
    End Function
    Public Function getVelocity_z() As String
        Return velocity_z
    End Function
    Public Function getTime_func() As Integer
        Return time_func
    End Function
    Public Function getApply_to() As Integer
        Return apply_to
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
    Public Sub setVelocity_x(ByVal pVelocity_x As String)
        velocity_x = pVelocity_x
    End Sub
    Public Sub setVelocity_y(ByVal pVelocity_y As String)
        velocity_y = pVelocity_y
    End Sub
    Public Sub setVelocity_z(ByVal pVelocity_z As String)
        velocity_z = pVelocity_z
    End Sub
    Public Sub setTime_func(ByVal pTime_func As Integer)
        time_func = pTime_func
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
