''' <summary>
''' Holds a material record with every field of MAT_zalmeria_Laminar_Constant, plus the strings
''' KE_type and layer_model, the Doubles c1, c2, c3, cmu, sigma_k, sigma_t, sigma_epsilon, von_kaman
''' and distance_wall, and six layer_ Doubles. It derives from MAT directly, so a change to a shared
''' field must be repeated in both classes. Only pID reaches the base constructor. The other 31
''' positional arguments include 28 Doubles, and KE_type sits between heat generation and gravity x,
''' so misordered values still compile. getLayer_perfer returns layer_prefer. Values are stored
''' unchecked and unchanged.
''' </summary>
Public Class MAT_zalmeria_Turbulent_K_Epsilon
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
    Private KE_type As String
    Private gravity_x As Double
    Private gravity_y As Double
    Private gravity_z As Double
    Private c1 As Double
    Private c2 As Double
    Private c3 As Double
    Private cmu As Double
    Private sigma_k As Double
    Private sigma_t As Double
    Private sigma_epsilon As Double
    Private von_kaman As Double
    Private distance_wall As Double
    Private layer_model As String
    Private layer_cl As Double
    Private layer_am As Double
    Private layer_ae As Double
    Private layer_minR As Double
    Private layer_maxR As Double
    Private layer_prefer As Double

    Public Sub New(ByVal pID As Integer, ByVal pDescrip As String, ByVal pDensity As Double, ByVal pViscosity As Double, ByVal pSpecific_heat As Double, ByVal pBulk_modulus As Double, ByVal pThermal_conductivity As Double, ByVal pReference_temperature As Double, ByVal pSurface_tension As Double, ByVal pVolume_expansion As Double, ByVal pSpecificHeat_volume As Double, ByVal pHeat_generation As Double, ByVal pKE_type As String, ByVal pGravity_x As Double, ByVal pGravity_y As Double, ByVal pGravity_z As Double, ByVal pC1 As Double, ByVal pC2 As Double, ByVal pC3 As Double, ByVal pCmu As Double, ByVal pSigma_k As Double, ByVal pSigma_t As Double, ByVal pSigma_epsilon As Double, ByVal pVon_kaman As Double, ByVal pDistance_wall As Double, ByVal pLayer_model As String, ByVal pLayer_cl As Double, ByVal pLayer_am As Double, ByVal pLayer_ae As Double, ByVal pLayer_minR As Double, ByVal pLayer_maxR As Double, ByVal pLayer_prefer As Double)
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
        KE_type = pKE_type
        gravity_x = pGravity_x
        gravity_y = pGravity_y
        gravity_z = pGravity_z
        c1 = pC1
        c2 = pC2
        c3 = pC3
        cmu = pCmu
        sigma_k = pSigma_k
        sigma_t = pSigma_t
        sigma_epsilon = pSigma_epsilon
        von_kaman = pVon_kaman
        distance_wall = pDistance_wall
        layer_model = pLayer_model
        layer_cl = pLayer_cl
        layer_am = pLayer_am
        layer_ae = pLayer_ae
        layer_minR = pLayer_minR
        layer_maxR = pLayer_maxR
        layer_prefer = pLayer_prefer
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

    Public Function getKE_type() As String
        Return KE_type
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

    Public Function getC1() As Double
        Return c1
    End Function

    Public Function getC2() As Double
        Return c2
    End Function

    Public Function getC3() As Double
        Return c3
    End Function

    Public Function getCmu() As Double
        Return cmu
    End Function

    Public Function getSigma_k() As Double
        Return sigma_k
    End Function

    Public Function getSigma_t() As Double
        Return sigma_t
    End Function

    Public Function getSigma_epsilon() As Double
        Return sigma_epsilon
    End Function

    Public Function getvon_kaman() As Double
        Return von_kaman
    End Function

    Public Function getDistance_wall() As Double
        Return distance_wall
    End Function

    Public Function getLayer_model() As String
        Return layer_model
    End Function

    Public Function getLayer_cl() As Double
        Return layer_cl
    End Function

    Public Function getLayer_am() As Double
        Return layer_am
    End Function

    Public Function getLayer_ae() As Double
        Return layer_ae
    End Function

    Public Function getLayer_minR() As Double
        Return layer_minR
    End Function

    Public Function getLayer_maxR() As Double
        Return layer_maxR
    End Function

    Public Function getLayer_perfer() As Double
        Return layer_prefer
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

    Public Sub setKE_type(ByVal pKE_type As String)
        KE_type = pKE_type
    End Sub

    Public Function setGravity_x(ByVal pGravity_x As Double) As Double
        gravity_x = pGravity_x
    End Function

    Public Function setGravity_y(ByVal pGravity_y As Double) As Double
        gravity_y = pGravity_y
    End Function

    Public Function setGravity_z(ByVal pGravity_z As Double) As Double
        gravity_z = pGravity_z
    End Function

    Public Function setC1(ByVal pC1 As Double) As Double
        c1 = pC1
    End Function

    Public Function setC2(ByVal pC2 As Double) As Double
        c2 = pC2
    End Function

    Public Function setC3(ByVal pC3 As Double) As Double
        c3 = pC3
    End Function

    Public Function setCmu(ByVal pCmu As Double) As Double
        cmu = pCmu
    End Function

    Public Function setSigma_k(ByVal pSigma_k As Double) As Double
        sigma_k = pSigma_k
    End Function

    Public Function setSigma_t(ByVal pSigma_t As Double) As Double
        sigma_t = pSigma_t
    End Function

    Public Function setSigma_epsilon(ByVal pSigma_epsilon As Double) As Double
        sigma_epsilon = pSigma_epsilon
    End Function

    Public Function setVon_kaman(ByVal pVon_kaman As Double) As Double
        von_kaman = pVon_kaman
    End Function

    Public Function setDistance_wall(ByVal pDistance_wall As Double) As Double
        distance_wall = pDistance_wall
    End Function

    Public Sub setLayer_model(ByVal pLayer_model As String)
        layer_model = pLayer_model
    End Sub

    Public Function setLayer_cl(ByVal pLayer_cl As Double) As Double
        layer_cl = pLayer_cl
    End Function

    Public Function setLayer_am(ByVal pLayer_am As Double) As Double
        layer_am = pLayer_am
    End Function

    Public Function setLayer_ae(ByVal pLayer_ae As Double) As Double
        layer_ae = pLayer_ae
    End Function

    Public Function setLayer_minR(ByVal pLayer_minR As Double) As Double
        layer_minR = pLayer_minR
    End Function

    Public Function setLayer_maxR(ByVal pLayer_maxR As Double) As Double
        layer_maxR = pLayer_maxR
    End Function

    Public Function setLayer_prefer(ByVal pLayer_prefer As Double) As Double
        layer_prefer = pLayer_prefer
    End Function
End Class
