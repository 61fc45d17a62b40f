' Stand-in for FEMAP's Matl entity, read from <matl ID ...> elements of the model file.
Public Class Matl
    Inherits Entity
    ' mmat: the material's value array ("v0 v1 ..."), readable before the first Get/Next.
    Public mmat() As Double = New Double(199) {}

    ' imat: integer slots (imat="0 0 3" gives ival(2) = 3); fmat: function IDs per slot.
    Public imat() As Integer = New Integer(24) {}
    Public fmat() As Integer = New Integer(49) {}

    ' type (zMaterialType), subtype, title; tmat: temperature-function IDs per mmat slot.
    Public type As Integer
    Public subtype As Integer
    Public title As String
    Public tmat() As Integer = New Integer(99) {}

    ' Named values: the mmat slots 020 reads for them (E 0, NU 6, ALPHA 36, DENSITY 49, TREF 51).
    Public ReadOnly Property Ex As Double
        Get
            Return mmat(0)
        End Get
    End Property

    Public ReadOnly Property Nuxy As Double
        Get
            Return mmat(6)
        End Get
    End Property

    Public ReadOnly Property Alphaxx As Double
        Get
            Return mmat(36)
        End Get
    End Property

    Public ReadOnly Property Density As Double
        Get
            Return mmat(49)
        End Get
    End Property

    Public ReadOnly Property RefTemp As Double
        Get
            Return mmat(51)
        End Get
    End Property

    Public Sub New()
        MyBase.New("matl")
    End Sub

    Public ReadOnly Property ival(nVectorIndex As Integer) As Integer
        Get
            Return imat(nVectorIndex)
        End Get
    End Property

    ' The code also indexes the object itself: matl(5) is fval(5).
    Default Public ReadOnly Property fval(nVectorIndex As Integer) As Integer
        Get
            Return fmat(nVectorIndex)
        End Get
    End Property
End Class

Partial Public Class model
    Public ReadOnly Property feMatl As Matl
        Get
            Return New Matl()
        End Get
    End Property
End Class
