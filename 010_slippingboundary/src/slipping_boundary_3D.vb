''' <summary>
''' 3D slipping boundary, type code 2: Surface ids, or element ids with their Face numbers
''' (parallel arrays), and apply_to (0 Surface, 1 Element). Arrays are stored as passed (Nothing
''' allowed); the getters return the stored array.
''' </summary>
Public Class slipping_boundary_3D
    Inherits slipping_boundary
    Private surfaces() As Integer
    Private elemID() As Integer
    Private faceID() As Integer
    Private apply_to As Integer

    Public Sub New(ByVal pID As Integer, ByVal pBcell_ID As Integer, ByVal pSurface() As Integer, ByVal pElemID() As Integer, ByVal pFaceID() As Integer, ByVal pApply_to As Integer)
        MyBase.New(pID, 2, pBcell_ID)
        surfaces = pSurface
        elemID = pElemID
        faceID = pFaceID
        apply_to = pApply_to
    End Sub
    Public Function getSurface() As Integer()
        Return surfaces
    End Function
    Public Function getElemID() As Integer()
        Return elemID
    End Function
    Public Function getFaceID() As Integer()
        Return faceID
    End Function
    Public Function getApply_to() As Integer
        Return apply_to
    End Function
    Public Sub setSurface(ByVal pSurface() As Integer)
        surfaces = pSurface
    End Sub
    Public Sub setElemID(ByVal pElemID() As Integer)
        elemID = pElemID
    End Sub
    Public Sub setFaceID(ByVal pFaceID() As Integer)
        faceID = pFaceID
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
