''' <summary>
''' Holds one bolt table record: an identifier, a type code, a time, and arrays of sequence values,
''' bolt numbers and bolt factors. The constructor fills every field, and the setters can later
''' replace all of them except the identifier.
''' </summary>
Public Class bolt_table

    Private ID As Integer
    Private type As Integer
    Private time As Double
    Private sequence() As Integer
    Private boltNumber() As Integer
    Private boltFactor() As Double

    Public Sub New(ByVal pID As Integer, ByVal pType As Integer, ByVal pTime As Double, ByVal pSequence As Integer(), ByVal pBoltNumber As Integer(), ByVal pboltFactor As Double())
        ID = pID
        type = pType
        time = pTime
        ' Arrays are reference types, so these lines keep the caller's own arrays, and later edits
        ' to them show through the getters.
        sequence = pSequence
        boltNumber = pBoltNumber
        boltFactor = pboltFactor
    End Sub


#Region "Getter"
    Public Function getID() As Integer
        Return ID
    End Function
    Public Function getBoltType() As Integer
        Return type
    End Function
    Public Function getBoltTableTime() As Double
        Return time
    End Function
    ''' <summary>
    ''' Returns the stored array itself, so changing its elements changes this record.
    ''' </summary>
    Public Function getSequence() As Integer()
        Return sequence
    End Function
    Public Function getBoltNumber() As Integer()
        Return boltNumber
    End Function
    Public Function getBoltFactor() As Double()
        Return boltFactor
    End Function
#End Region

#Region "Setter"
    Public Sub setBoltType(ByVal pType As Integer)
        type = pType
    End Sub
    Public Sub setBoltTableTime(ByVal pTime As Double)
        time = pTime
    End Sub
    ''' <summary>
    ''' Replaces the whole reference, and Nothing is stored as given.
    ''' </summary>
    Public Sub setSequence(ByVal pSequence As Integer())
        sequence = pSequence
    End Sub
    Public Sub setBoltNumber(ByVal pBoltNumber As Integer())
        boltNumber = pBoltNumber
    End Sub
    Public Sub setBoltFactor(ByVal pBoltFactor As Double())
        boltFactor = pBoltFactor
    End Sub
#End Region

End Class
