''' <summary>
''' Stores an integer ID returned by getID; Femap_ID, Type and Title are set only by the
''' four-argument constructor, and nothing here reads them back.
''' </summary>
Public Class MAT
    Private ID As Integer

    Public Function getID() As Integer
        Return ID
    End Function

    Public Sub New(ByVal pID As Integer)
        ID = pID
    End Sub

    Private Femap_ID As Integer
    Private Type As String
    Private Title As String

    Public Sub New(pID As Integer, pFemap_ID As Integer, pType As String, pTitle As String)
        ID = pID
        Femap_ID = pFemap_ID
        Type = pType
        Title = pTitle
    End Sub
End Class
