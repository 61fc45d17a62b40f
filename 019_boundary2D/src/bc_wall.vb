''' <summary>
''' Holds the settings of one wall boundary condition as a plain record built on bc. The constructor
''' copies every argument into a private field and passes the ID to the base class, and each field
''' then has a matching getter and setter. No member computes, checks or converts anything, so
''' values come back exactly as they went in.
''' </summary>
Public Class bc_wall
    Inherits bc
    ''' <summary>
    ''' The three Integer arrays hold references, not copies, and no code here compares their
    ''' lengths, so a record may hold arrays of different sizes or Nothing.
    ''' </summary>
    Private curve() As Integer, elemID() As Integer, edgeID() As Integer, slip As Integer, velocity_type As String
    Private tangent_velocity_magnitude As Double, tangent_velocity_time_func As Integer, dx As Double, dy As Double, dz As Double
    Private x0 As Double, y0 As Double, z0 As Double, thermal_type As String, thermal_value As Double, thermal_func As Integer, apply_to As Integer, ALE_face As Integer

    ''' <summary>
    ''' Parameters map one to one onto fields, in the order the fields are declared; because all are
    ''' positional, swapping two of the same type, such as pDx and pX0, still compiles but stores
    ''' the values in the wrong fields.
    ''' </summary>
    Public Sub New(pID As Integer, pCurve() As Integer, pElemID() As Integer, pEdgeID() As Integer, pSlip As Integer, pVelocity_type As String,
                   pTangent_velocity_magnitude As Double, pTangent_velocity_time_func As Integer, pDx As Double, pDy As Double, pDz As Double,
                   pX0 As Double, pY0 As Double, pZ0 As Double, pThermal_type As String, pThermal_value As Double, pThermal_func As Integer,
                   pApply_to As Integer, pALE_face As Integer)
        ' The base constructor must run first; it receives the ID and a second argument fixed at 1
        ' for every wall condition.
        MyBase.New(pID, 1)
        ' Arrays are reference types, so this keeps the caller's own array: changing an element of
        ' pCurve after construction also changes what getCurve returns.
        curve = pCurve
        elemID = pElemID
        edgeID = pEdgeID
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
    End Sub

#Region "Getters"
    ''' <summary>
    ''' Returns the stored array itself, so a caller who writes into it edits this record in place;
    ''' setCurve is the way to substitute a different array.
    ''' </summary>
    Public Function getCurve() As Integer()
        Return curve
    End Function

    Public Function getElemID() As Integer()
        Return elemID
    End Function

    Public Function getEdgeID() As Integer()
        Return edgeID
    End Function

    ''' <summary>
    ''' Scalar getters like this one hand back the value itself, so callers cannot alter the field
    ''' through the result.
    ''' </summary>
    Public Function getSlip() As Integer
        Return slip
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
#End Region

#Region "setters"
    ''' <summary>
    ''' Replaces only the stored reference; the previous array is left untouched, and other code
    ''' still holding it keeps its old contents.
    ''' </summary>
    Public Sub setCurve(ByVal pCurve() As Integer)
        curve = pCurve
    End Sub

    Public Sub setElemID(ByVal pElemID() As Integer)
        elemID = pElemID
    End Sub

    Public Sub setEdgeID(ByVal pEdgeID() As Integer)
        edgeID = pEdgeID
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

    ''' <summary>
    ''' Like every setter here, accepts any Integer, including zero or negative values, and stores
    ''' it unchanged.
    ''' </summary>
    Public Sub setALE_face(ByVal pALE_face As Integer)
        ALE_face = pALE_face
    End Sub
#End Region
End Class
