''' <summary>
''' Holds one bolt's ID, load, apply-to text, plane number and tolerance as plain fields, all set
''' together by the constructor. Each has a getter, but only the last four have setters, so the ID
''' cannot change after construction. Nothing checks the values: any load, tolerance or plane
''' number, and a Nothing string, are stored as given.
''' </summary>
Public Class bolt
    Private ID As Int32
    Private Load As Double
    Private Apply_to As String
    Private Plane As Int32
    Private Tolerance As Double

    Public Sub New(pID As Int32, pLoad As Double, pApply_to As String, pPlane As Int32, pTolerance As Double)
        ID = pID
        Load = pLoad
        Apply_to = pApply_to
        Plane = pPlane
        Tolerance = pTolerance
    End Sub
    'getters
    Public Function getID() As Int32
        Return ID
    End Function
    Public Function getBoltLoad() As Double
        Return Load
    End Function
    Public Function getBoltApply_to() As String
        Return Apply_to
    End Function
    Public Function getPlane() As Int32
        Return Plane
    End Function
    Public Function getTolerance() As Double
        Return Tolerance
    End Function
    'setters
    Public Sub setBoltLoad(pBoltLoad As Double)
        Load = pBoltLoad
    End Sub
    Public Sub setBoltApply_to(pApply_to As String)
        Apply_to = pApply_to
    End Sub
    Public Sub setPlane(pPlane As Int32)
        Plane = pPlane
    End Sub
    Public Sub setTolerance(pTolerance As Double)
        Tolerance = pTolerance
    End Sub
End Class
