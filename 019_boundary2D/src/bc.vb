''' <summary>
''' Holds an integer ID and a type code, both set once by the constructor; bc has no setter for
''' either.
''' </summary>
Public Class bc
    Private ID As Integer
    Private Type As Integer

    Public Sub New(ByVal pID As Integer, ByVal pType As Integer)
        ID = pID
        Type = pType
    End Sub

    Function getID() As Integer
        Return ID
    End Function

    Function getBCtype() As Integer
        Return Type
    End Function
End Class
