''' <summary>
''' Fixed-pressure condition record tagged with base type code 4, holding four integer id arrays
''' (point, curve, surface, node), a magnitude, and time function and apply-to integers. It only
''' stores and returns values; no member reads one field to compute another.
''' </summary>
Public Class bc_fixed_pressure
    Inherits bc
    ''' <summary>
    ''' The four arrays are independent; any may be Nothing or empty, and nothing here relates their
    ''' lengths or contents.
    ''' </summary>
    Private point() As Integer
    Private curve() As Integer
    Private surface() As Integer
    Private node() As Integer
    Private magnitude As Double
    Private time_func As Integer
    Private apply_to As Integer

    Public Sub New(ByVal pID As Integer, ByVal pPoint() As Integer, ByVal pCurve() As Integer, ByVal pSurface() As Integer, ByVal pNode() As Integer, ByVal pMagnitude As Double, ByVal pTime_func As Integer, ByVal pApply_to As Integer)
        ' Code 4 is fixed for the object's life because the base offers no setter, so getBCtype
        ' reports 4 even after every setter below has run.
        MyBase.New(pID, 4)
        point = pPoint
        curve = pCurve
        surface = pSurface
        node = pNode
        magnitude = pMagnitude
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
    Public Function getMagnitude() As Double
        Return magnitude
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
    Public Sub setMagnitude(ByVal pMagnitude As Double)
        magnitude = pMagnitude
    End Sub
    Public Sub setTime_func(ByVal pTime_func As Integer)
        time_func = pTime_func
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
