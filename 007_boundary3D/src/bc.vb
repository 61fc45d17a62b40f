''' <summary>
''' Base record holding an integer identifier and a type code, both set once by the constructor and
''' readable only through getters.
''' </summary>
Public Class bc

    Private ID As Integer
    Private Type As Integer
    Public Sub New(ByVal pID As Integer, ByVal pType As Integer)
        ID = pID
        Type = pType
    End Sub
    Public Function getID() As Integer
        Return ID
    End Function
    Public Function getBCtype() As Integer
        Return Type
    End Function
End Class
