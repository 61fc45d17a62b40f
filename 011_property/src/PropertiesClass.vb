''' <summary>
''' Hold the settings of a property record as plain values. Base class prop keeps an integer ID
''' fixed at construction and a replaceable Apply_to string. Six subclasses each add their own birth
''' and death times; the shell and both solid kinds add a plastic strain, and the solid kinds also
''' add an integer stress reference. Every subclass constructor hands ID and Apply_to to prop first
''' and then stores the rest unchanged. No member checks or converts its input, so a death time
''' below the birth time, or a Nothing Apply_to, is kept as given. The extra getters exist only on
''' the subclasses, so code holding a prop reference must cast to the concrete type before reading
''' them.
''' </summary>
Public Class prop
    ''' <summary>
    ''' Set only by the constructor and never exposed through a setter, so a record's ID cannot
    ''' change after creation.
    ''' </summary>
    Private ID As Integer
    Private Apply_to As String
    Public Sub New(pID As Integer, pApply_to As String)
        ID = pID
        Apply_to = pApply_to
    End Sub
    Public Function getID() As Integer
        Return ID
    End Function
    Public Function getApply_to() As String
        Return Apply_to
    End Function
    ''' <summary>
    ''' Replaces the stored string outright, with no check for emptiness or for clashes with other
    ''' records.
    ''' </summary>
    Public Sub setApply_to(pApply_to As String)
        Apply_to = pApply_to
    End Sub
End Class
''' <summary>
''' Has the same six-value shape as prop_3d_solid, but the two classes share no type below prop, so
''' one cannot stand in for the other.
''' </summary>
Public Class prop_2d_solid
    Inherits prop
    Private birth_time As Double
    Private death_time As Double
    Private plastic_strain As Double
    ''' <summary>
    ''' Stored as a plain Integer that the code never looks up or checks against anything.
    ''' </summary>
    Private stress_reference As Integer

    Public Sub New(pID As Integer, pApply_to As String, pBirth_time As Double, pDeath_time As Double, pPlastic_strain As Double, pStress_reference As Integer)
        ' Visual Basic requires this call to come first in the constructor; it fills the ID and
        ' Apply_to that prop keeps private, which only prop's own members can read or set.
        MyBase.New(pID, pApply_to)
        birth_time = pBirth_time
        death_time = pDeath_time
        plastic_strain = pPlastic_strain
        stress_reference = pStress_reference
    End Sub
    Public Function getBirth_time() As Double
        Return birth_time
    End Function
    Public Function getDeath_time() As Double
        Return death_time
    End Function
    Public Function getPlastic_strain() As Double
        Return plastic_strain
    End Function
    Public Function getStress_reference() As Integer
        Return stress_reference
    End Function
    Public Sub setBirth_time(pBirth_time As Double)
        birth_time = pBirth_time
    End Sub
    Public Sub setDeath_time(pDeath_time As Double)
        death_time = pDeath_time
    End Sub
    Public Sub setPlastic_strain(pPlastic_strain As Double)
        plastic_strain = pPlastic_strain
    End Sub
    Public Sub setStress_reference(pStress_reference As Integer)
        stress_reference = pStress_reference
    End Sub
End Class
''' <summary>
''' Mirrors prop_2d_solid member for member, so a change to one class does not carry over to the
''' other.
''' </summary>
Public Class prop_3d_solid
    Inherits prop
    Private birth_time As Double
    Private death_time As Double
    Private plastic_strain As Double
    Private stress_reference As Integer
    Public Sub New(pID As Integer, pApply_to As String, pBirth_time As Double, pDeath_time As Double, pPlastic_strain As Double, pStress_reference As Integer)
        MyBase.New(pID, pApply_to)
        birth_time = pBirth_time
        death_time = pDeath_time
        plastic_strain = pPlastic_strain
        stress_reference = pStress_reference
    End Sub
    Public Function getBirth_time() As Double
        Return birth_time
    End Function
    Public Function getDeath_time() As Double
        Return death_time
    End Function
    Public Function getPlastic_strain() As Double
        Return plastic_strain
    End Function
    Public Function getStress_reference() As Integer
        Return stress_reference
    End Function
    Public Sub setBirth_time(pBirth_time As Double)
        birth_time = pBirth_time
    End Sub
    Public Sub setDeath_time(pDeath_time As Double)
        death_time = pDeath_time
    End Sub
    Public Sub setPlastic_strain(pPlastic_strain As Double)
        plastic_strain = pPlastic_strain
    End Sub
    Public Sub setStress_reference(pStress_reference As Integer)
        stress_reference = pStress_reference
    End Sub
End Class
''' <summary>
''' Carries only the two times; prop_spring and prop_truss have this same layout as separate,
''' unrelated classes.
''' </summary>
Public Class prop_beam
    Inherits prop
    Private birth_time As Double
    Private death_time As Double

    Public Sub New(pID As Integer, pApply_to As String, pBirth_time As Double, pDeath_time As Double)
        MyBase.New(pID, pApply_to)
        birth_time = pBirth_time
        death_time = pDeath_time
    End Sub
    Public Function getBirth_time() As Double
        Return birth_time
    End Function
    Public Function getDeath_time() As Double
        Return death_time
    End Function
    Public Sub setBirth_time(pBirth_time As Double)
        birth_time = pBirth_time
    End Sub
    Public Sub setDeath_time(pDeath_time As Double)
        death_time = pDeath_time
    End Sub
End Class
''' <summary>
''' Matches the beam layout plus a plastic strain, without the stress reference that the solid kinds
''' have.
''' </summary>
Public Class prop_shell
    Inherits prop
    Private birth_time As Double
    Private death_time As Double
    Private plastic_strain As Double

    Public Sub New(pID As Integer, pApply_to As String, pBirth_time As Double, pDeath_time As Double, pPlastic_strain As Double)
        MyBase.New(pID, pApply_to)
        birth_time = pBirth_time
        death_time = pDeath_time
        plastic_strain = pPlastic_strain
    End Sub
    Public Function getBirth_time() As Double
        Return birth_time
    End Function
    Public Function getDeath_time() As Double
        Return death_time
    End Function
    Public Function getPlastic_strain() As Double
        Return plastic_strain
    End Function
    Public Sub setBirth_time(pBirth_time As Double)
        birth_time = pBirth_time
    End Sub
    Public Sub setDeath_time(pDeath_time As Double)
        death_time = pDeath_time
    End Sub
    Public Sub setPlastic_strain(pPlastic_strain As Double)
        plastic_strain = pPlastic_strain
    End Sub
End Class
Public Class prop_spring
    Inherits prop
    Private birth_time As Double
    Private death_time As Double

    ''' <summary>
    ''' As in the other subclasses, the base constructor runs before the two times are stored.
    ''' </summary>
    Public Sub New(pID As Integer, pApply_to As String, pBirth_time As Double, pDeath_time As Double)
        MyBase.New(pID, pApply_to)
        birth_time = pBirth_time
        death_time = pDeath_time
    End Sub
    Public Function getBirth_time() As Double
        Return birth_time
    End Function
    Public Function getDeath_time() As Double
        Return death_time
    End Function
    Public Sub setBirth_time(pBirth_time As Double)
        birth_time = pBirth_time
    End Sub
    Public Sub setDeath_time(pDeath_time As Double)
        death_time = pDeath_time
    End Sub
End Class
Public Class prop_truss
    Inherits prop
    Private birth_time As Double
    Private death_time As Double

    ''' <summary>
    ''' Identical in shape to prop_beam and prop_spring, so the three kinds are told apart only by
    ''' their runtime type.
    ''' </summary>
    Public Sub New(pID As Integer, pApply_to As String, pBirth_time As Double, pDeath_time As Double)
        MyBase.New(pID, pApply_to)
        birth_time = pBirth_time
        death_time = pDeath_time
    End Sub
    Public Function getBirth_time() As Double
        Return birth_time
    End Function
    Public Function getDeath_time() As Double
        Return death_time
    End Function
    Public Sub setBirth_time(pBirth_time As Double)
        birth_time = pBirth_time
    End Sub
    ''' <summary>
    ''' Like every setter here, this takes effect at once, and no setter compares birth and death
    ''' times, so keeping them in order is up to the caller.
    ''' </summary>
    Public Sub setDeath_time(pDeath_time As Double)
        death_time = pDeath_time
    End Sub
End Class
