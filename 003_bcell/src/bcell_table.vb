''' <summary>
''' One boundary-cell set: its id, the "reverse normal" flag ("YES"/"NO") and the grid columns
''' Cell #, Node 1..4, one array per column.
''' </summary>
Public Class bcell_table

    ''' <summary>
    ''' There is no setter for ID, so it stays fixed after construction.
    ''' </summary>
    Private ID As Integer
    Private reverse As String
    Private cell() As Integer
    Private node1() As Integer
    Private node2() As Integer
    Private node3() As Integer
    Private node4() As Integer

    Public Sub New(ByVal pID As Integer, ByVal pReverse As String, ByVal pCell As Integer(), ByVal pNode1 As Integer(), ByVal pNode2 As Integer(), ByVal pNode3 As Integer(), ByVal pNode4 As Integer())
        ID = pID
        reverse = pReverse
        ' Arrays are reference types, so these fields share the caller's arrays; a set never saved
        ' holds Nothing.
        cell = pCell
        node1 = pNode1
        node2 = pNode2
        node3 = pNode3
        node4 = pNode4
    End Sub


#Region "Getter"
    Public Function getID() As Integer
        Return ID
    End Function
    Public Function getReverse() As String
        Return reverse
    End Function
    Public Function getCell() As Integer()
        Return cell
    End Function
    Public Function getNode1() As Integer()
        Return node1
    End Function
    Public Function getNode2() As Integer()
        Return node2
    End Function
    Public Function getNode3() As Integer()
        Return node3
    End Function
    Public Function getNode4() As Integer()
        Return node4
    End Function
#End Region

#Region "Setter"
    Public Sub setReverse(ByVal pReverse As String)
        reverse = pReverse
    End Sub
    Public Sub setCell(ByVal pCell As Integer())
        cell = pCell
    End Sub
    Public Sub setNode1(ByVal pNode1 As Integer())
        node1 = pNode1
    End Sub
    Public Sub setNode2(ByVal pNode2 As Integer())
        node2 = pNode2
    End Sub
    Public Sub setNode3(ByVal pNode3 As Integer())
        node3 = pNode3
    End Sub
    Public Sub setNode4(ByVal pNode4 As Integer())
        node4 = pNode4
    End Sub
#End Region

End Class
