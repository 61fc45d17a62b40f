''' <summary>
''' Stores one fsi boundary condition as a bc whose type code is 2. It holds curve, element and edge
''' index arrays, a slip code, a boundary number, tangential-velocity settings, six further Doubles,
''' thermal settings and an apply-to code. All eighteen fields are set by the nineteen-argument
''' constructor, and each can be read or replaced on its own through a matching getter and setter.
''' Nothing is derived or cross-checked.
''' </summary>
Public Class bc_fsi
    Inherits bc
    Private curve() As Integer
    Private elemID() As Integer
    Private edgeID() As Integer
    ''' <summary>
    ''' slip is an Integer code, not a Boolean, and whatever value the caller passes is stored as
    ''' is.
    ''' </summary>
    Private slip As Integer
    Private fsi_boundary As Integer
    ''' <summary>
    ''' velocity_type and thermal_type are free text; nothing here limits them to particular values,
    ''' and either may be Nothing.
    ''' </summary>
    Private velocity_type As String
    Private tangent_velocity_magnitude As Double
    Private tangent_velocity_time_func As Integer
    ''' <summary>
    ''' dx, dy, dz, x0, y0 and z0 are six independent Doubles, stored and returned exactly as given,
    ''' with no normalising or checks between them.
    ''' </summary>
    Private dx As Double
    Private dy As Double
    Private dz As Double
    Private x0 As Double
    Private y0 As Double
    Private z0 As Double
    Private thermal_type As String
    Private thermal_value As Double
    Private thermal_func As Integer
    Private apply_to As Integer

    ''' <summary>
    ''' The arguments are positional and many share a type. A call that swaps, say, pDx and pX0, or
    ''' pThermal_func and pApply_to, still compiles and silently stores the values in the wrong
    ''' fields.
    ''' </summary>
    Sub New(ByVal pID As Integer, ByVal pCurve() As Integer, ByVal pElemID() As Integer, ByVal pEdgeID() As Integer, ByVal pSlip As Integer, ByVal pFsi_boundary As Integer, ByVal pVelocity_type As String, ByVal pTangent_velocity_magnitude As Double, ByVal pTangent_velocity_time_func As Integer, ByVal pDx As Double, ByVal pDy As Double, ByVal pDz As Double, ByVal pX0 As Double, ByVal pY0 As Double, ByVal pZ0 As Double, ByVal pThermal_type As String, ByVal pThermal_value As Double, ByVal pThermal_func As Integer, ByVal pApply_to As Integer)
        ' Type code 2 is what getBCtype returns for this class.
        MyBase.New(pID, 2)
        curve = pCurve
        elemID = pElemID
        edgeID = pEdgeID
        slip = pSlip
        fsi_boundary = pFsi_boundary
        velocity_type = pVelocity_type
        tangent_velocity_magnitude = pTangent_velocity_magnitude
        tangent_velocity_time_func = pTangent_velocity_time_func
        dx = pDx
        dy = pDy
        dz = pDz
        x0 = pX0
        y0 = pY0
        z0 = pZ0
        thermal_type = pThermal_type
        thermal_value = pThermal_value
        thermal_func = pThermal_func
        apply_to = pApply_to
    End Sub

    ''' <summary>
    ''' Every array getter here returns the stored reference, so the caller and this object share
    ''' the same array.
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

    Function getSlip() As Integer
        Return slip
    End Function

    Function getFsi_boundary() As Integer
        Return fsi_boundary
    End Function

    Function getVelocity_type() As String
        Return velocity_type
    End Function

    Function getTangent_velocity_magnitude() As Double
        Return tangent_velocity_magnitude
    End Function

    Function getTangent_velocity_time_func() As Integer
        Return tangent_velocity_time_func
    End Function

    Function getDx() As Double
        Return dx
    End Function

    Function getDy() As Double
        Return dy
    End Function

    Function getDz() As Double
        Return dz
    End Function

    Function getX0() As Double
        Return x0
    End Function

    Function getY0() As Double
        Return y0
    End Function

    Function getZ0() As Double
        Return z0
    End Function

    Function getThermal_type() As String
        Return thermal_type
    End Function

    Function getThermal_value() As Double
        Return thermal_value
    End Function

    Function getThermal_func() As Integer
        Return thermal_func
    End Function

    Function getApply_to() As Integer
        Return apply_to
    End Function

    ''' <summary>
    ''' Replaces only the curve reference; elemID and edgeID keep their old arrays unless their own
    ''' setters are called.
    ''' </summary>
    Sub setCurve(ByVal pCurve() As Integer)
        curve = pCurve
    End Sub

    Sub setElemID(ByVal pElemID() As Integer)
        elemID = pElemID
    End Sub

    Sub setEdgeID(ByVal pEdgeID() As Integer)
        edgeID = pEdgeID
    End Sub

    Sub setSlip(ByVal pSlip As Integer)
        slip = pSlip
    End Sub

    ''' <summary>
    ''' Overwrites fsi_boundary directly; no other field is updated or checked against it.
    ''' </summary>
    Sub setFsi_boundary(ByVal pFsi_boundary As Integer)
        fsi_boundary = pFsi_boundary
    End Sub

    Sub setVelocity_type(ByVal pVelocity_type As String)
        velocity_type = pVelocity_type
    End Sub

    Sub setTangent_velocity_magnitude(ByVal pTangent_velocity_magnitude As Double)
        tangent_velocity_magnitude = pTangent_velocity_magnitude
    End Sub

    Sub setTangent_velocity_time_func(ByVal pTangent_velocity_time_func As Integer)
        tangent_velocity_time_func = pTangent_velocity_time_func
    End Sub

    Sub setDx(ByVal pDx As Double)
        dx = pDx
    End Sub

    Sub setDy(ByVal pDy As Double)
        dy = pDy
    End Sub

    Sub setDz(ByVal pDz As Double)
        dz = pDz
    End Sub

    Sub setX0(ByVal pX0 As Double)
        x0 = pX0
    End Sub

    Sub setY0(ByVal pY0 As Double)
        y0 = pY0
    End Sub

    Sub setZ0(ByVal pZ0 As Double)
        z0 = pZ0
    End Sub

    Sub setThermal_type(ByVal pThermal_type As String)
        thermal_type = pThermal_type
    End Sub

    Sub setThermal_value(ByVal pThermal_value As Double)
        thermal_value = pThermal_value
    End Sub

    Sub setThermal_func(ByVal pThermal_func As Integer)
        thermal_func = pThermal_func
    End Sub

    Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
