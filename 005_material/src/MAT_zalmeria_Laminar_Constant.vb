''' <summary>
''' Holds one material record: a description string, ten scalar Double properties and a gravity
''' vector split into x, y and z. The single constructor sets them all at once, and each field then
''' has its own getter and setter that read or overwrite it. Only pID is passed to MAT's
''' one-argument constructor, so the inherited Femap_ID, Type and Title keep their defaults. The
''' constructor's arguments are positional, and thirteen of them are Double, so two swapped values
''' still compile. The order is ID, description, density, viscosity, specific heat, bulk modulus,
''' thermal conductivity, reference temperature, surface tension, volume expansion, specific heat
''' volume, heat generation, then gravity x, y, z. No value is checked, so zero, negative or NaN
''' inputs are stored as given.
''' </summary>
Public Class MAT_zalmeria_Laminar_Constant
    Inherits MAT
    Private descrip As String
    Private density As Double
    Private viscosity As Double
    Private specific_heat As Double
    Private bulk_modulus As Double
    Private thermal_conductivity As Double
    Private reference_temperature As Double
    Private surface_tension As Double
    Private volume_expansion As Double
    Private specific_heat_volume As Double
    Private heat_generation As Double
    Private gravity_x As Double
    Private gravity_y As Double
    Private gravity_z As Double

    Public Sub New(ByVal pID As Integer, ByVal pDescrip As String, ByVal pDensity As Double, ByVal pViscosity As Double, ByVal pSpecific_heat As Double, ByVal pBulk_modulus As Double, ByVal pThermal_conductivity As Double, ByVal pReference_temperature As Double, ByVal pSurface_tension As Double, ByVal pVolume_expansion As Double, ByVal pSpecificHeat_volume As Double, ByVal pHeat_generation As Double, ByVal pGravity_x As Double, ByVal pGravity_y As Double, ByVal pGravity_z As Double)
        MyBase.New(pID)
        descrip = pDescrip
        density = pDensity
        viscosity = pViscosity
        specific_heat = pSpecific_heat
        bulk_modulus = pBulk_modulus
        thermal_conductivity = pThermal_conductivity
        reference_temperature = pReference_temperature
        surface_tension = pSurface_tension
        volume_expansion = pVolume_expansion
        specific_heat_volume = pSpecificHeat_volume
        heat_generation = pHeat_generation
        gravity_x = pGravity_x
        gravity_y = pGravity_y
        gravity_z = pGravity_z
    End Sub

    Public Function getDescrip() As String
        Return descrip
    End Function

    Public Function getDensity() As Double
        Return density
    End Function

    Public Function getViscosity() As Double
        Return viscosity
    End Function

    Public Function getSpecific_heat() As Double
        Return specific_heat
    End Function

    Public Function getBulk_modulus() As Double
        Return bulk_modulus
    End Function

    Public Function getThermal_conductivity() As Double
        Return thermal_conductivity
    End Function

    Public Function getReference_temperature() As Double
        Return reference_temperature
    End Function

    Public Function getSurface_tension() As Double
        Return surface_tension
    End Function

    Public Function getVolume_expansion() As Double
        Return volume_expansion
    End Function

    Public Function getSpecific_heat_volume() As Double
        Return specific_heat_volume
    End Function

    Public Function getHeat_generation() As Double
        Return heat_generation
    End Function

    Public Function getGravity_x() As Double
        Return gravity_x
    End Function

    Public Function getGravity_y() As Double
        Return gravity_y
    End Function

    Public Function getGravity_z() As Double
        Return gravity_z
    End Function

    Public Sub setDescrip(ByVal pDescrip As String)
        descrip = pDescrip
    End Sub

    Public Sub setDensity(ByVal pDensity As Double)
        density = pDensity
    End Sub

    Public Function setViscosity(ByVal pViscosity As Double) As Double
        viscosity = pViscosity
    End Function

    Public Function setSpecific_heat(ByVal pSpecific_heat As Double) As Double
        specific_heat = pSpecific_heat
    End Function

    Public Function setBulk_modulus(ByVal pBulk_modulus As Double) As Double
        bulk_modulus = pBulk_modulus
    End Function

    Public Function setThermal_conductivity(ByVal pThermal_conductivity As Double) As Double
        thermal_conductivity = pThermal_conductivity
    End Function

    Public Function setReference_temperature(ByVal pReference_temperature As Double) As Double
        reference_temperature = pReference_temperature
    End Function

    Public Function setSurface_tension(ByVal pSurface_tension As Double) As Double
        surface_tension = pSurface_tension
    End Function

    Public Function setVolume_expansion(ByVal pVolume_expansion As Double) As Double
        volume_expansion = pVolume_expansion
    End Function

    Public Function setSpecific_heat_volume(ByVal pSpecificHeat_volume As Double) As Double
        specific_heat_volume = pSpecificHeat_volume
    End Function

    Public Function setHeat_generation(ByVal pHeat_generation As Double) As Double
        heat_generation = pHeat_generation
    End Function

    Public Function setGravity_x(ByVal pGravity_x As Double) As Double
        gravity_x = pGravity_x
    End Function

    Public Function setGravity_y(ByVal pGravity_y As Double) As Double
        gravity_y = pGravity_y
    End Function

    Public Function setGravity_z(ByVal pGravity_z As Double) As Double
        gravity_z = pGravity_z
    End Function
End Class
