''' <summary>
''' Stores one moving-wall boundary condition as a bc whose type code is 8. It combines curve,
''' element and edge index arrays and a slip code with three displacement function numbers, start
''' and stop times, tangential-velocity settings, six further Doubles, thermal settings, an apply-to
''' code and an ALE_face number. All twenty-three fields are set by the constructor, and each has a
''' matching getter and setter that pass values through unchanged. It shares many field names with
''' bc_fsi but inherits only from bc, so each class keeps its own separate copies.
''' </summary>
Public Class bc_moving_wall
    Inherits bc
    Private curve() As Integer
    Private elemID() As Integer
    Private edgeID() As Integer
    Private slip As Integer
    ''' <summary>
    ''' disp_x_func, disp_y_func and disp_z_func are three integer function numbers stored
    ''' independently; setting one leaves the other two unchanged.
    ''' </summary>
    Private disp_x_func As Integer
    Private disp_y_func As Integer
    Private disp_z_func As Integer
    ''' <summary>
    ''' start_time and stop_time are never compared, so a stop time earlier than the start time is
    ''' stored as given.
    ''' </summary>
    Private start_time As Double
    Private stop_time As Double
    ''' <summary>
    ''' velocity_type and thermal_type are free text; any string, including Nothing, is accepted.
    ''' </summary>
    Private velocity_type As String
    Private tangent_velocity_magnitude As Double
    Private tangent_velocity_time_func As Integer
    ''' <summary>
    ''' dx through z0 are six separate Doubles stored as given; nothing here relates them to each
    ''' other or to the index arrays.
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
    ''' ALE_face is a single Integer, unlike the edgeID array, so it holds one value for the whole
    ''' condition.
    ''' </summary>
    Private ALE_face As Integer

    ''' <summary>
    ''' With twenty-four positional arguments, many of the same type, a call that swaps neighbours
    ''' still compiles and silently puts values in the wrong fields. Examples are pStart_time and
    ''' pStop_time, or pDx and pX0.
    ''' </summary>
    Sub New(ByVal pID As Integer, ByVal pCurve() As Integer, ByVal pElemID() As Integer, ByVal pEdgeID() As Integer, ByVal pSlip As Integer, ByVal pDisp_x_func As Integer, ByVal pDisp_y_func As Integer, ByVal pDisp_z_func As Integer, ByVal pStart_time As Double, ByVal pStop_time As Double, ByVal pVelocity_type As String, ByVal pTangent_velocity_magnitude As Double, ByVal pTangent_velocity_time_func As Integer, ByVal pDx As Double, ByVal pDy As Double, ByVal pDz As Double, ByVal pX0 As Double, ByVal pY0 As Double, ByVal pZ0 As Double, ByVal pThermal_type As String, ByVal pThermal_value As Double, ByVal pThermal_func As Integer, ByVal pApply_to As Integer, ByVal pALE_face As Integer)
        ' Type code 8 identifies this class through getBCtype and cannot be changed afterwards.
        MyBase.New(pID, 8)
        curve = pCurve
        elemID = pElemID
        edgeID = pEdgeID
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
        ALE_face = pALE_face
    End Sub

    ''' <summary>
    ''' Returns the stored array reference, so a caller who edits the result edits this condition's
    ''' curve list.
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

    Function getDisp_x_func() As Integer
        Return disp_x_func
    End Function

    Function getDisp_y_func() As Integer
        Return disp_y_func
    End Function

    Function getDisp_z_func() As Integer
        Return disp_z_func
    End Function

    Function getStart_time() As Double
        Return start_time
    End Function

    Function getStop_time() As Double
        Return stop_time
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

    Function getALE_face() As Integer
        Return ALE_face
    End Function

    Sub setCurve(ByVal pCurve() As Integer)
        ' Replaces only curve; elemID and edgeID keep their old arrays unless their own setters
        ' are called.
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

    Sub setDisp_x_func(ByVal pDisp_x_func As Integer)
        disp_x_func = pDisp_x_func
    End Sub

    Sub setDisp_y_func(ByVal pDisp_y_func As Integer)
        disp_y_func = pDisp_y_func
    End Sub

    Sub setDisp_z_func(ByVal pDisp_z_func As Integer)
        disp_z_func = pDisp_z_func
    End Sub

    Sub setStart_time(ByVal pStart_time As Double)
        ' Neither time setter checks the other, so setting start_time past stop_time is accepted.
        start_time = pStart_time
    End Sub

    Sub setStop_time(ByVal pStop_time As Double)
        stop_time = pStop_time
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

    Sub setALE_face(ByVal pALE_face As Integer)
        ' Overwrites ALE_face directly; the value is not checked against edgeID or any other
        ' array.
        ALE_face = pALE_face
    End Sub
End Class
