''' <summary>
''' Holds one plane record: an ID, a type string, two point numbers, two node numbers, a coordinate,
''' a factor and the x, y and z parts of a normal, all set together by the constructor. Every field
''' has a getter and every field except the ID has a setter, so the ID stays fixed once the object
''' is built. The normal is stored as three separate values and is never normalised or checked, so a
''' zero or non-unit vector is kept as given. The type string is not checked, and nothing keeps the
''' points, nodes, coordinate and normal consistent with each other.
''' </summary>
Public Class bolt_plane
    Private ID As Int32
    Private type As String
    Private point1 As Int32
    Private point2 As Int32
    Private node1 As Int32
    Private node2 As Int32
    Private coordinate As Double
    Private factor As Double
    Private normal_x As Double
    Private normal_y As Double
    Private normal_z As Double


    Public Sub New(pID As Int32, pType As String, pPoint1 As Int32, pPoint2 As Int32, pNode1 As Int32, pNode2 As Int32,
                   pCoordinate As Double, pFactor As Double, pNormal_x As Double, pNormal_y As Double, pNormal_z As Double)
        ID = pID
        type = pType
        point1 = pPoint1
        point2 = pPoint2
        node1 = pNode1
        node2 = pNode2
        coordinate = pCoordinate
        factor = pFactor
        normal_x = pNormal_x
        normal_y = pNormal_y
        normal_z = pNormal_z
    End Sub
    'getters
    Public Function getID() As Int32
        Return ID
    End Function
    Public Function getPlaneType() As String
        Return type
    End Function
    Public Function getPoint1() As Int32
        Return point1
    End Function
    Public Function getPoint2() As Int32
        Return point2
    End Function
    Public Function getNode1() As Int32
        Return node1
    End Function
    Public Function getNode2() As Int32
        Return node2
    End Function
    Public Function getCoordinate() As Double
        Return coordinate
    End Function
    Public Function getFactor() As Double
        Return factor
    End Function
    Public Function getNormalx() As Double
        Return normal_x
    End Function
    Public Function getNormaly() As Double
        Return normal_y
    End Function
    Public Function getNormalz() As Double
        Return normal_z
    End Function
    'setters
    Public Sub setPlaneType(pPlaneType As String)
        type = pPlaneType
    End Sub
    Public Sub setPoint1(pPoint1 As Int32)
        point1 = pPoint1
    End Sub
    Public Sub setPoint2(pPoint2 As Int32)
        point2 = pPoint2
    End Sub
    Public Sub setNode1(pNode1 As Int32)
        node1 = pNode1
    End Sub
    Public Sub setNode2(pNode2 As Int32)
        node2 = pNode2
    End Sub
    Public Sub setCoordinate(pCoordinate As Double)
        coordinate = pCoordinate
    End Sub
    Public Sub setFactor(pFactor As Double)
        factor = pFactor
    End Sub
    Public Sub setNormal_x(pNormal_x As Double)
        normal_x = pNormal_x
    End Sub
    Public Sub setNormal_y(pNormal_y As Double)
        normal_y = pNormal_y
    End Sub
    Public Sub setNormal_z(pNormal_z As Double)
        normal_z = pNormal_z
    End Sub
End Class
