''' <summary>
''' Holds the settings of one wall boundary condition as plain fields: three integer arrays, slip
''' and velocity settings, six doubles, thermal settings and three more integer flags. The
''' constructor fills every field and passes pID with the constant 1 to the base class bc. After
''' that, each field has one getter and one setter that read or replace it directly. No method
''' checks, derives or relates values, so keeping them consistent, such as matching array lengths,
''' is up to the callers. Arrays are held by reference, so changing a passed or returned array
''' changes this object's state.
''' </summary>
Public Class bc_wall
    Inherits bc
    ''' <summary>
    ''' The three arrays hold the very array objects the caller supplied, not copies. A Nothing
    ''' array is stored and later returned unchanged.
    ''' </summary>
    Private surface() As Integer
    Private elemID() As Integer
    Private faceID() As Integer
    Private slip As Integer
    ''' <summary>
    ''' velocity_type and thermal_type are free strings. Nothing in this class limits them to
    ''' particular values or checks them against the numeric settings that go with them.
    ''' </summary>
    Private velocity_type As String
    Private tangent_velocity_magnitude As Double
    Private tangent_velocity_time_func As Integer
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
    Private ALE_face As Integer
    Private slipping_boundary As Integer

    Public Sub New(ByVal pID As Integer, ByVal pSurface() As Integer, ByVal pElemID() As Integer, ByVal pFaceID() As Integer, ByVal pSlip As Integer, ByVal pVelocity_type As String, ByVal pTangent_velocity_magnitude As Double, ByVal pTangent_velocity_time_func As Integer, ByVal pDx As Double, ByVal pDy As Double, ByVal pDz As Double, ByVal pX0 As Double, ByVal pY0 As Double, ByVal pZ0 As Double, ByVal pThermal_type As String, ByVal pThermal_value As Double, ByVal pThermal_func As Integer, ByVal pApply_to As Integer, ByVal pALE_face As Integer, ByVal pSlipping_boundary As Integer)
        ' The base constructor runs before any field here is set. Its second argument is always 1
        ' for this class, whatever the other parameters hold.
        MyBase.New(pID, 1)
        ' Assigning an array copies only the reference, so a caller who later edits pSurface,
        ' pElemID or pFaceID sees the change through the matching getter.
        surface = pSurface
        elemID = pElemID
        faceID = pFaceID
        slip = pSlip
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
        ALE_face = pALE_face
        slipping_boundary = pSlipping_boundary
    End Sub

    ''' <summary>
    ''' Returns the stored array itself, not a copy, so writing into the result changes this wall's
    ''' data without any call to setSurface.
    ''' </summary>
    Public Function getSurface() As Integer()
        getSurface = surface
    End Function

    Public Function getElemID() As Integer()
        getElemID = elemID
    End Function

    Public Function getFaceID() As Integer()
        getFaceID = faceID
    End Function

    Public Function getSlip() As Integer
        getSlip = slip
    End Function

    Public Function getVelocity_type() As String
        getVelocity_type = velocity_type
    End Function

    Public Function getTangent_velocity_magnitude() As Double
        getTangent_velocity_magnitude = tangent_velocity_magnitude
    End Function

    Public Function getTangent_velocity_time_func() As Integer
        getTangent_velocity_time_func = tangent_velocity_time_func
    End Function

    Public Function getDx() As Double
        getDx = dx
    End Function

    Public Function getDy() As Double
        getDy = dy
    End Function

    Public Function getDz() As Double
        getDz = dz
    End Function

    Public Function getX0() As Double
        getX0 = x0
    End Function

    Public Function getY0() As Double
        getY0 = y0
    End Function

    Public Function getZ0() As Double
        getZ0 = z0
    End Function

    Public Function getThermal_type() As String
        getThermal_type = thermal_type
    End Function

    Public Function getThermal_value() As Double
        getThermal_value = thermal_value
    End Function

    Public Function getThermal_func() As Integer
        getThermal_func = thermal_func
    End Function

    Public Function getApply_to() As Integer
        getApply_to = apply_to
    End Function

    Public Function getALE_face() As Integer
        getALE_face = ALE_face
    End Function

    Public Function getSlipping_boundary() As Integer
        getSlipping_boundary = slipping_boundary
    End Function


    ''' <summary>
    ''' Replaces only the reference. The old array is left untouched, and any other code still
    ''' holding it keeps its contents.
    ''' </summary>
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

    ''' <summary>
    ''' Like every setter in this class, stores the value as given, with no range check and no
    ''' comparison against related fields.
    ''' </summary>
    Public Sub setSlipping_boundary(ByVal pSlipping_boundary As Integer)
        slipping_boundary = pSlipping_boundary
    End Sub
End Class
