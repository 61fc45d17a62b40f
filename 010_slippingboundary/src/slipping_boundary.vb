''' <summary>
''' Base for every slipping boundary: id, type code (1 = 2D, 2 = 3D) and the boundary cell it is
''' tied to. ID and type have no setters.
''' </summary>
Public Class slipping_boundary

    Private ID As Integer
    Private Type As Integer
    Private BcellID As Integer
    Public Sub New(ByVal pID As Integer, ByVal pType As Integer, ByVal pBcellID As Integer)
        ID = pID
        Type = pType
        BcellID = pBcellID
    End Sub
    Public Function getID() As Integer
        Return ID
    End Function
    Public Function getsbtype() As Integer
        Return Type
    End Function
    Public Function getBcellID() As Integer
        Return BcellID
    End Function
    Public Sub setBcellID(ByVal pBcellID As Integer)
        BcellID = pBcellID
    End Sub
End Class
