''' <summary>
''' Base for every initial condition. ID and type code have no setters, so they stay fixed after
''' construction.
''' </summary>
Public Class initial
    Private ID As Integer
    Private Type As Integer

    Public Sub New(ByVal pID As Integer, ByVal pType As Integer)
        ID = pID
        Type = pType
    End Sub

    Public Function getID() As Integer
        Return ID
    End Function

    Public Function getInitialType() As Integer
        Return Type
    End Function
End Class
