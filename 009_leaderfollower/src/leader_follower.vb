''' <summary>
''' Base for every leader-follower relation: id, define type (0 node, 1 point, 2 line,
''' 3 surface), follower type (0 Parallel, 1 Closest, 2 Cone), cone angle, displacement factor and
''' slipping boundary id. The id has no setter; the define type is passed in, not fixed here.
''' </summary>
Public Class leader_follower

    Private ID As Integer
    Private DefineType As Integer
    Private FollowerType As Integer
    Private Angle As Double
    Private DisplacementFactor As Double
    Private SlippingBoundary As Integer
    Public Sub New(ByVal pID As Integer, ByVal pDefineType As Integer, ByVal pFollowerType As Integer, ByVal pAngle As Double, ByVal pDisplacementFactor As Double, ByVal pSlippingBoundary As Integer)
        ID = pID
        DefineType = pDefineType
        FollowerType = pFollowerType
        Angle = pAngle
        DisplacementFactor = pDisplacementFactor
        SlippingBoundary = pSlippingBoundary
    End Sub
    Public Function getID() As Integer
        Return ID
    End Function
    Public Function getDefineType() As Integer
        Return DefineType
    End Function
    Public Function getFollowerType() As Integer
        Return FollowerType
    End Function
    Public Function getAngle() As Double
        Return Angle
    End Function
    Public Function getDisplacementFactor() As Double
        Return DisplacementFactor
    End Function
    Public Function getSlippingBoundary() As Integer
        Return SlippingBoundary
    End Function
    Public Sub setDefineType(ByVal pDefineType As Integer)
        DefineType = pDefineType
    End Sub
    Public Sub setFollowerType(ByVal pFollowerType As Integer)
        FollowerType = pFollowerType
    End Sub
    Public Sub setAngle(ByVal pAngle As Double)
        Angle = pAngle
    End Sub
    Public Sub setDisplacementFactor(ByVal pDisplacementFactor As Double)
        DisplacementFactor = pDisplacementFactor
    End Sub
    Public Sub setSlippingBoundary(ByVal pSlippingBoundary As Integer)
        SlippingBoundary = pSlippingBoundary
    End Sub
End Class
