''' <summary>
''' Stores one gap boundary condition as a bc whose type code is 7. It holds curve, element and edge
''' index arrays, a slip code, a gap type string, a time-function number, open and close values, an
''' initial status string and an apply-to code. Each field is set by the constructor and can be read
''' or replaced independently through its own getter and setter.
''' </summary>
Public Class bc_gap
    Inherits bc
    Private curve() As Integer
    Private elemID() As Integer
    Private edgeID() As Integer
    Private slip As Integer
    Private gap_type As String
    Private gap_time_func As Integer
    ''' <summary>
    ''' gap_open_value and gap_close_value are independent; nothing requires one to be above or
    ''' below the other.
    ''' </summary>
    Private gap_open_value As Double
    Private gap_close_value As Double
    ''' <summary>
    ''' gap_initial_status is free text rather than an enumeration, so any string, including
    ''' Nothing, is accepted.
    ''' </summary>
    Private gap_initial_status As String
    Private apply_to As Integer

    ''' <summary>
    ''' pGap_open_value and pGap_close_value are adjacent Doubles, so passing them in the wrong
    ''' order compiles and silently swaps them.
    ''' </summary>
    Sub New(ByVal pID As Integer, ByVal pCurve() As Integer, ByVal pElemID() As Integer, ByVal pEdgeID() As Integer, ByVal pSlip As Integer, ByVal pGap_type As String, ByVal pGap_time_func As Integer, ByVal pGap_open_value As Double, ByVal pGap_close_value As Double, ByVal pGap_initial_status As String, ByVal pApply_to As Integer)
        ' 7 is the code getBCtype returns for this class.
        MyBase.New(pID, 7)
        curve = pCurve
        elemID = pElemID
        edgeID = pEdgeID
        slip = pSlip
        gap_type = pGap_type
        gap_time_func = pGap_time_func
        gap_open_value = pGap_open_value
        gap_close_value = pGap_close_value
        gap_initial_status = pGap_initial_status
        apply_to = pApply_to
    End Sub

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

    Function getGap_type() As String
        Return gap_type
    End Function

    Function getGap_time_func() As Integer
        Return gap_time_func
    End Function

    Function getGap_open_value() As Double
        Return gap_open_value
    End Function

    Function getGap_close_value() As Double
        Return gap_close_value
    End Function

    Function getGap_initial_status() As String
        Return gap_initial_status
    End Function

    Function getApply_to() As Integer
        Return apply_to
    End Function

    'SET#################################
    Sub setCurve(ByVal pCurve() As Integer)
        ' Keeps the caller's array reference, so reusing that array for another condition would
        ' make both share one curve list.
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

    Sub setGap_type(ByVal pGap_type As String)
        gap_type = pGap_type
    End Sub

    Sub setGap_time_func(ByVal pGap_time_func As Integer)
        gap_time_func = pGap_time_func
    End Sub

    Sub setGap_open_value(ByVal pGap_open_value As Double)
        gap_open_value = pGap_open_value
    End Sub

    Sub setGap_close_value(ByVal pGap_close_value As Double)
        gap_close_value = pGap_close_value
    End Sub

    Sub setGap_initial_status(ByVal pGap_initial_status As String)
        gap_initial_status = pGap_initial_status
    End Sub

    Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
