''' <summary>
''' 2D fluid-structure interface, type code 1: Curve ids, or element ids with their Edge numbers
''' (parallel arrays), and apply_to (0 Curve, 1 Element). Arrays are stored as passed (Nothing
''' allowed); the getters return the stored array.
''' </summary>
Public Class fsi_2D
    Inherits fsi
    Private curves() As Integer
    Private elemID() As Integer
    Private edgeID() As Integer
    Private apply_to As Integer

    Public Sub New(ByVal pID As Integer, ByVal pCurve() As Integer, ByVal pElemID() As Integer, ByVal pEdgeID() As Integer, ByVal pApply_to As Integer)
        MyBase.New(pID, 1)
        curves = pCurve
        elemID = pElemID
        edgeID = pEdgeID
        apply_to = pApply_to
    End Sub
    Public Function getCurve() As Integer()
        Return curves
    End Function
    Public Function getElemID() As Integer()
        Return elemID
    End Function
    Public Function getEdgeID() As Integer()
        Return edgeID
    End Function
    Public Function getApply_to() As Integer
        Return apply_to
    End Function
    Public Sub setCurve(ByVal pCurve() As Integer)
        curves = pCurve
    End Sub
    Public Sub setElemID(ByVal pElemID() As Integer)
        elemID = pElemID
    End Sub
    Public Sub setEdgeID(ByVal pEdgeID() As Integer)
        edgeID = pEdgeID
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
