''' <summary>
''' ID is fixed at construction; no member changes it afterward.
''' </summary>
Public Class MAT
    Private ID As Integer

    Public Function getID() As Integer
        Return ID
    End Function

    Public Sub New(ByVal pID As Integer)
        ID = pID
    End Sub
End Class
