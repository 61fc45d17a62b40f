''' <summary>
''' Leader-follower relation defined by points: leader(i) pairs with follower(i). The arrays are
''' stored as passed (Nothing allowed) and the getters return the stored array.
''' </summary>
Public Class leader_follower_point
    Inherits leader_follower
    Private leader() As Integer
    Private follower() As Integer

    Public Sub New(ByVal pID As Integer, ByVal pDefineType As Integer, ByVal pFollowerType As Integer, ByVal pAngle As Double, ByVal pDisplacementFactor As Double, ByVal pSlippingBoundary As Integer, ByVal pLeader() As Integer, ByVal pFollower() As Integer)
        MyBase.New(pID, pDefineType, pFollowerType, pAngle, pDisplacementFactor, pSlippingBoundary)
        leader = pLeader
        follower = pFollower
    End Sub
    Public Function getLeaderPointID() As Integer()
        Return leader
    End Function
    Public Sub setLeaderPointID(ByVal pLeader() As Integer)
        leader = pLeader
    End Sub
    Public Function getFollowerPointID() As Integer()
        Return follower
    End Function
    Public Sub setFollowerPointID(ByVal pFollower() As Integer)
        follower = pFollower
    End Sub
End Class
