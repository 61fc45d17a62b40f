''' <summary>
''' Moving-wall condition record tagged with base type code 8, the largest record in this group:
''' surface, element and face id arrays; slip; three displacement function ids for x, y and z; start
''' and stop times; the same velocity and thermal fields that bc_fsi carries; an apply-to integer;
''' and ALE_face and slipping_boundary integers. Every member is a single-field getter or setter, so
''' the constructor's 25 positional arguments are the only place all values arrive together, and no
''' method relates one field to another.
''' </summary>
Public Class bc_moving_wall
    Inherits bc
    ''' <summary>
    ''' Surface, element and face arrays are stored by reference, not copied, so the caller and this
    ''' object see the same contents, and nothing ties the three lengths together.
    ''' </summary>
    Private surface() As Integer
    Private elemID() As Integer
    Private faceID() As Integer
    Private slip As Integer
    ''' <summary>
    ''' The three displacement function fields are integers kept as given; nothing checks them
    ''' against anything, and each setter changes only its own axis.
    ''' </summary>
    Private disp_x_func As Integer
    Private disp_y_func As Integer
    Private disp_z_func As Integer
    ''' <summary>
    ''' start_time and stop_time are stored with no ordering rule, so a start of 5.0 with a stop of
    ''' 2.0 is accepted and returned unchanged by the getters.
    ''' </summary>
    Private start_time As Double
    Private stop_time As Double
    ''' <summary>
    ''' velocity_type and thermal_type are stored as raw text, including Nothing, with no parsing or
    ''' comparison in this class.
    ''' </summary>
    Private velocity_type As String
    Private tangent_velocity_magnitude As Double
    Private tangent_velocity_time_func As Integer
    ''' <summary>
    ''' dx, dy, dz and x0, y0, z0 are six unrelated scalars as far as this class goes: there is no
    ''' normalization or pairing, so a triple of (0, 0, 2) is kept as (0, 0, 2).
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
    ''' ALE_face and slipping_boundary are plain integers separate from slip; setting one never
    ''' updates another.
    ''' </summary>
    Private ALE_face As Integer
    Private slipping_boundary As Integer

    Public Sub New(ByVal pID As Integer, ByVal pSurface() As Integer, ByVal pElemID() As Integer, ByVal pFaceID() As Integer, ByVal pSlip As Integer, ByVal pDisp_x_func As Integer, ByVal pDisp_y_func As Integer, ByVal pDisp_z_func As Integer, ByVal pStart_time As Double, ByVal pStop_time As Double, ByVal pVelocity_type As String, ByVal pTangent_velocity_magnitude As Double, ByVal pTangent_velocity_time_func As Integer, ByVal pDx As Double, ByVal pDy As Double, ByVal pDz As Double, ByVal pX0 As Double, ByVal pY0 As Double, ByVal pZ0 As Double, ByVal pThermal_type As String, ByVal pThermal_value As Double, ByVal pThermal_func As Integer, ByVal pApply_to As Integer, ByVal pALE_face As Integer, ByVal pSlipping_boundary As Integer)
        ' Argument order matters and types do not catch mistakes: there are runs of same-typed
        ' parameters (three Integer displacement functions, then two Doubles, later six Doubles
        ' from dx through z0), so transposed arguments compile; base code 8 stays fixed for the
        ' object's life.
        MyBase.New(pID, 8)
        surface = pSurface
        elemID = pElemID
        faceID = pFaceID
        slip = pSlip
        disp_x_func = pDisp_x_func
        disp_y_func = pDisp_y_func
        disp_z_func = pDisp_z_func
        start_time = pStart_time
        stop_time = pStop_time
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
        ' The last two assignments are the fields bc_fsi lacks; everything from velocity_type
        ' through apply_to matches bc_fsi field for field in name and type.
        ALE_face = pALE_face
        slipping_boundary = pSlipping_boundary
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
    Public Function getDisp_x_func() As Integer
        Return disp_x_func
    End Function
    Public Function getDisp_y_func() As Integer
        Return disp_y_func
    End Function
    Public Function getDisp_z_func() As Integer
        Return disp_z_func
    End Function
    Public Function getStart_time() As Double
        Return start_time
    End Function
    Public Function getStop_time() As Double
        Return stop_time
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
    Public Function getALE_face() As Integer
        Return ALE_face
    End Function
    Public Function getSlipping_boundary() As Integer
        Return slipping_boundary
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
    Public Sub setDisp_x_func(ByVal pDisp_x_func As Integer)
        disp_x_func = pDisp_x_func
    End Sub
    Public Sub setDisp_y_func(ByVal pDisp_y_func As Integer)
        disp_y_func = pDisp_y_func
    End Sub
    Public Sub setDisp_z_func(ByVal pDisp_z_func As Integer)
        disp_z_func = pDisp_z_func
    End Sub
    Public Sub setStart_time(ByVal pStart_time As Double)
        start_time = pStart_time
    End Sub
    Public Sub setStop_time(ByVal pStop_time As Double)
        stop_time = pStop_time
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
    Public Sub setALE_face(ByVal pALE_face As Integer)
        ALE_face = pALE_face
    End Sub
    Public Sub setSlipping_boundary(ByVal pSlipping_boundary As Integer)
        slipping_boundary = pSlipping_boundary
    End Sub
End Class
