''' <summary>
''' Initial turbulence, type code 4: kinetic energy K and dissipation E on surfaces or elements.
''' </summary>
Public Class initial_turbulence
    Inherits initial
    Private surface() As Integer
    Private element() As Integer
    Private k_energy As Double
    Private e_dissipation As Double
    Private apply_to As Integer

    ''' <summary>
    ''' Each target array is stored as passed, Nothing included, and is shared with the caller.
    ''' </summary>
    Public Sub New(ByVal pID As Integer, ByVal pSurface() As Integer, ByVal pElement() As Integer, ByVal pK_energy As Double, ByVal pE_dissipation As Double, ByVal pApply_to As Integer)
        MyBase.New(pID, 4)
        surface = pSurface
        element = pElement
        k_energy = pK_energy
        e_dissipation = pE_dissipation
        apply_to = pApply_to
    End Sub
    Public Function getSurface() As Integer()
        Return surface
    End Function
    Public Function getElement() As Integer()
        Return element
    End Function
    Public Function getK_energy() As Double
        Return k_energy
    End Function
    Public Function getE_dissipation() As Double
        Return e_dissipation
    End Function
    Public Function getApply_to() As Integer
        Return apply_to
    End Function
    Public Sub setSurface(ByVal pSurface() As Integer)
        surface = pSurface
    End Sub
    Public Sub setElement(ByVal pElement() As Integer)
        element = pElement
    End Sub
    Public Sub setK_energy(ByVal pK_energy As Double)
        k_energy = pK_energy
    End Sub
    Public Sub setE_dissipation(ByVal pE_dissipation As Double)
        e_dissipation = pE_dissipation
    End Sub
    Public Sub setApply_to(ByVal pApply_to As Integer)
        apply_to = pApply_to
    End Sub
End Class
