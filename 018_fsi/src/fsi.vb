''' <summary>
''' Base for every FSI boundary: id and type code (1 = 2D, 2 = 3D). Neither has a setter, so they
''' stay fixed after construction.
''' </summary>
Public Class fsi

    Private ID As Integer
    Private Type As Integer
    Public Sub New(ByVal pID As Integer, ByVal pType As Integer)
        ID = pID
        Type = pType
    End Sub
    Public Function getID() As Integer
        Return ID
    End Function
    Public Function getFSItype() As Integer
        Return Type
    End Function
End Class
