''' <summary>
''' Gap condition record tagged with base type code 7, storing surface, element and face id arrays,
''' an integer slip value, gap type and initial-status text, a gap time function, open and close
''' values, and an apply-to integer. Members are direct field accessors; the class never compares
''' the open and close values or reads the initial status itself.
''' </summary>
Public Class bc_gap
    Inherits bc
    ''' <summary>
    ''' The three id arrays are kept by reference, so edits the caller makes to an array after
    ''' passing it are seen through the matching getter, and nothing here ties their lengths
    ''' together.
    ''' </summary>
    Private surface() As Integer
    Private elemID() As Integer
    Private faceID() As Integer
    Private slip As Integer
    Private gap_type As String
    Private gap_time_func As Integer
    ''' <summary>
    ''' Open and close values are stored as given with no ordering check, so an open value of 2.0
    ''' with a close value of 1.0 is kept unchanged, exactly as 1.0 and 2.0 would be.
    ''' </summary>
    Private gap_open_value As Double
    Private gap_close_value As Double
    ''' <summary>
    ''' gap_type and gap_initial_status are strings held verbatim, including empty or Nothing; any
    ''' meaning they carry comes from whatever code reads them.
    ''' </summary>
    Private gap_initial_status As String
    Private apply_to As Integer

    Public Sub New(ByVal pID As Integer, ByVal pSurface() As Integer, ByVal pElemID() As Integer, ByVal pFaceID() As Integer, ByVal pSlip As Integer, ByVal pGap_type As String, ByVal pGap_time_func As Integer, ByVal pGap_open_value As Double, ByVal pGap_close_value As Double, ByVal pGap_initial_status As String, ByVal pApply_to As Integer)
        MyBase.New(pID, 7)
        surface = pSurface
        elemID = pElemID
        faceID = pFaceID
        slip = pSlip
        gap_type = pGap_type
        gap_time_func = pGap_time_func
        gap_open_value = pGap_open_value
        gap_close_value = pGap_close_value
        gap_initial_status = pGap_initial_status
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
    Public Function getGap_type() As String
        Return gap_type
    End Function
    Public Function getGap_time_func() As Integer
        Return gap_time_func
    End Function
    Public Function getGap_open_value() As Double
        Return gap_open_value
    End Function
    Public Function getGap_close_value() As Double
        Return gap_close_value
    End Function
    Public Function getGap_initial_status() As String
        Return gap_initial_status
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
    Public Sub setGap_type(ByVal pGap_type As String)
        gap_type = pGap_type
    End Sub
    Public Sub setGap_time_func(ByVal pGap_time_func As Integer)
        gap_time_func = pGap_time_func
    End Sub
    Public Sub setGap_open_value(ByVal pGap_open_value As Double)
        gap_open_value = pGap_open_value
    End Sub
    Public Sub setGap_close_value(ByVal pGap_close_value As Double)
        gap_close_value = pGap_close_value
    End Sub
    Public Sub setGap_initial_status(ByVal pGap_initial_status As String)
        gap_initial_status = pGap_initial_status
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
