''' <summary>
''' Stores one inlet velocity condition as a bc whose type code is 5. It holds point, curve, surface
''' and node index arrays, three velocity components kept as strings, a time-function number and an
''' apply-to code. Values go in through the constructor or setters and come back unchanged through
''' the getters.
''' </summary>
Public Class bc_inlet_velocity
    Inherits bc
    Private point() As Integer
    Private curve() As Integer
    Private surface() As Integer
    Private node() As Integer
    ''' <summary>
    ''' The three velocity components are Strings rather than Doubles, so each is kept as the given
    ''' text. Nothing here parses them, and an empty, Nothing or non-numeric entry is accepted.
    ''' </summary>
    Private velocity_x As String
    Private velocity_y As String
    Private velocity_z As String
    Private time_func As Integer
    Private apply_to As Integer

    ''' <summary>
    ''' pVelocity_x, pVelocity_y and pVelocity_z are three adjacent Strings, so a call that orders
    ''' them wrongly compiles and stores each component in the wrong field.
    ''' </summary>
    Sub New(ByVal pID As Integer, ByVal pPoint() As Integer, ByVal pCurve() As Integer, ByVal pSurface() As Integer, ByVal pNode() As Integer, ByVal pVelocity_x As String, ByVal pVelocity_y As String, ByVal pVelocity_z As String, ByVal pTime_func As Integer, ByVal pApply_to As Integer)
        ' 5 is the code getBCtype returns for every instance of this class.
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

    Function getVelocity_x() As String
        Return velocity_x
    End Function

    Function getVelocity_y() As String
        Return velocity_y
    End Function

    Function getVelocity_z() As String
        Return velocity_z
    End Function

    Function getTime_func() As Integer
        Return time_func
    End Function

    Function getApply_to() As Integer
        Return apply_to
    End Function

    Sub setPoint(ByVal pPoint() As Integer)
        ' Stores the caller's array reference, not a copy, so the same array should not be reused
        ' for another condition if the two are to stay distinct.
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

    Sub setVelocity_x(ByVal pVelocity_x As String)
        velocity_x = pVelocity_x
    End Sub

    Sub setVelocity_y(ByVal pVelocity_y As String)
        velocity_y = pVelocity_y
    End Sub

    Sub setVelocity_z(ByVal pVelocity_z As String)
        velocity_z = pVelocity_z
    End Sub

    Sub setTime_func(ByVal pTime_func As Integer)
        time_func = pTime_func
    End Sub

    Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
