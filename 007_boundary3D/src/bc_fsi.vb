''' <summary>
''' Fluid-structure interface condition record tagged with base type code 2. It stores surface,
''' element and face id arrays, integer slip and fsi_boundary values, a velocity block (type text,
''' tangent magnitude and its time function, components dx, dy, dz and an origin x0, y0, z0), a
''' thermal block (type text, value, function) and an apply-to integer. Getters and setters map
''' one-to-one onto fields, and nothing in the class reads one field to decide or compute another,
''' so any consistency between, say, velocity_type and the direction components is left to callers.
''' </summary>
Public Class bc_fsi
    Inherits bc
    ''' <summary>
    ''' Surface, element and face arrays are shared with the caller, not copied: a later change to
    ''' the caller's array shows through getSurface, getElemID or getFaceID, and the three are
    ''' stored independently with nothing tying their lengths together.
    ''' </summary>
    Private surface() As Integer
    Private elemID() As Integer
    Private faceID() As Integer
    Private slip As Integer
    Private fsi_boundary As Integer
    ''' <summary>
    ''' velocity_type and thermal_type are free text kept exactly as passed, including Nothing; no
    ''' comparison or parsing of them happens in this class, so case and spelling are not normalized
    ''' here.
    ''' </summary>
    Private velocity_type As String
    Private tangent_velocity_magnitude As Double
    Private tangent_velocity_time_func As Integer
    ''' <summary>
    ''' dx, dy, dz and x0, y0, z0 are six separate scalars with independent setters; nothing
    ''' normalizes the dx, dy, dz triple or pairs it with the origin, so a triple of (3, 0, 4) stays
    ''' (3, 0, 4) rather than becoming (0.6, 0, 0.8).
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

    Public Sub New(ByVal pID As Integer, ByVal pSurface() As Integer, ByVal pElemID() As Integer, ByVal pFaceID() As Integer, ByVal pSlip As Integer, ByVal pFsi_boundary As Integer, ByVal pVelocity_type As String, ByVal pTangent_velocity_magnitude As Double, ByVal pTangent_velocity_time_func As Integer, ByVal pDx As Double, ByVal pDy As Double, ByVal pDz As Double, ByVal pX0 As Double, ByVal pY0 As Double, ByVal pZ0 As Double, ByVal pThermal_type As String, ByVal pThermal_value As Double, ByVal pThermal_func As Integer, ByVal pApply_to As Integer)
        ' The constructor's 19 arguments are positional and several neighbors share a type (dx
        ' through z0 are six Doubles in a row), so swapping two at a call site still compiles and
        ' goes unnoticed; the base receives the fixed code 2.
        MyBase.New(pID, 2)
        surface = pSurface
        elemID = pElemID
        faceID = pFaceID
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
    Public Function getSurface() As Integer()
        Return surface
    End Function
    Public Function getElemID() As Integer()
        Return elemID
    End Function
    Public Function getFaceID() As Integer()
        Return faceID
    End Function
    Public Function getSlip() As Integer
        Return slip
    End Function
    Public Function getFsi_boundary() As Integer
        Return fsi_boundary
    End Function
    Public Function getVelocity_type() As String
        Return velocity_type
    End Function
    Public Function getTangent_velocity_magnitude() As Double
        Return tangent_velocity_magnitude
    End Function
    Public Function getTangent_velocity_time_func() As Integer
        Return tangent_velocity_time_func
    End Function
    Public Function getDx() As Double
        Return dx
    End Function
    Public Function getDy() As Double
        Return dy
    End Function
    Public Function getDz() As Double
        Return dz
    End Function
    Public Function getX0() As Double
        Return x0
    End Function
    Public Function getY0() As Double
        Return y0
    End Function
    Public Function getZ0() As Double
        Return z0
    End Function
    Public Function getThermal_type() As String
        Return thermal_type
    End Function
    Public Function getThermal_value() As Double
        Return thermal_value
    End Function
    Public Function getThermal_func() As Integer
        Return thermal_func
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
    Public Sub setSlip(ByVal pSlip As Integer)
        slip = pSlip
    End Sub
    Public Sub setFsi_boundary(ByVal pFsi_boundary As Integer)
        fsi_boundary = pFsi_boundary
    End Sub
    Public Sub setVelocity_type(ByVal pVelocity_type As String)
        velocity_type = pVelocity_type
    End Sub
    Public Sub setTangent_velocity_magnitude(ByVal pTangent_velocity_magnitude As Double)
        tangent_velocity_magnitude = pTangent_velocity_magnitude
    End Sub
    Public Sub setTangent_velocity_time_func(ByVal pTangent_velocity_time_func As Integer)
        tangent_velocity_time_func = pTangent_velocity_time_func
    End Sub
    Public Sub setDx(ByVal pDx As Double)
        dx = pDx
    End Sub
    Public Sub setDy(ByVal pDy As Double)
        dy = pDy
    End Sub
    Public Sub setDz(ByVal pDz As Double)
        dz = pDz
    End Sub
    Public Sub setX0(ByVal pX0 As Double)
        x0 = pX0
    End Sub
    Public Sub setY0(ByVal pY0 As Double)
        y0 = pY0
    End Sub
    Public Sub setZ0(ByVal pZ0 As Double)
        z0 = pZ0
    End Sub
    Public Sub setThermal_type(ByVal pThermal_type As String)
        thermal_type = pThermal_type
    End Sub
    Public Sub setThermal_value(ByVal pThermal_value As Double)
        thermal_value = pThermal_value
    End Sub
    Public Sub setThermal_func(ByVal pThermal_func As Integer)
        thermal_func = pThermal_func
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
