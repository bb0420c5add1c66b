Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities

''' <summary>
''' Vertical profile of an atmosphere along one direction: wind v and sound speed c over height h,
''' with their gradients, and the reference values of that profile.
''' </summary>
Public Interface IAtmosphere_Stratified_2D_readonly
    Inherits IAtmosphere_SchaMa_2D_readonly, IDeepCloneAndDeepCopy(Of IAtmosphere_Stratified_2D_readonly)

    ReadOnly Property c0 As IPhysicalQuantityOfDouble_Velocity_readonly
    ReadOnly Property LuftfeuchtigkeitProzent As IPhysicalQuantityOfDouble_RelativeHumidity_readonly
    ReadOnly Property TemperaturCelsius As Double
    ReadOnly Property DisplacementHeight As IPhysicalQuantityOfDouble_Length_readonly
    ReadOnly Property TurbulenceStrength As IPhysicalQuantityOfDouble_Number_readonly
    ReadOnly Property UmkehrschichtHoehe As IPhysicalQuantityOfDouble_Length_readonly
    ReadOnly Property DefaultRadius As IPhysicalQuantityOfDouble_Length_readonly
    ReadOnly Property TurbulenzParameter As IPhysicalQuantityOfDouble_Number_readonly

    Function v(ByVal h As Double) As Double
    Function v(ByVal h() As Double) As Double()
    Function dv_dh(ByVal h As Double) As Double
    Function dv_dh(ByVal h() As Double) As Double()
    Function c(ByVal h As Double) As Double
    Function c(ByVal h() As Double) As Double()
    Function dc_dh(ByVal h As Double) As Double
    Function dc_dh(ByVal h() As Double) As Double()
End Interface

''' <summary>
''' The profile in the form the SchaMa propagation model reads it.
''' </summary>
Public Interface IAtmosphere_SchaMa_2D_readonly
End Interface

''' <summary>
''' Harmonoise input: c(h) = c0 + a·h + b·ln(h/d + 1) with turbulence strength and displacement
''' height d.
''' </summary>
Public Interface IAtmosphere_HarmonoiseInputProfile_readonly
    ReadOnly Property TemperaturCelsius As Double
    ReadOnly Property c0 As Double
    ReadOnly Property TurbulenceStrength As Double
    ReadOnly Property DisplacementHeight As Double
    ReadOnly Property EffectiveSoundSpeed_linear_factor As Double
    ReadOnly Property EffectiveSoundSpeed_logarithmic_factor As Double
    ReadOnly Property LuftfeuchtigkeitProzent As Double
End Interface

Public Interface IAtmosphere_HarmonoiseInputProfile
    Inherits IAtmosphere_HarmonoiseInputProfile_readonly
End Interface

Public Interface IAtmosphere_Stratified_BaseType_readonly
    ReadOnly Property C0DINISO9613 As Double
    ReadOnly Property HarmonoiseProfile_in_2D(ByVal orientation As Double) As IAtmosphere_HarmonoiseInputProfile_readonly
    ReadOnly Property SchaMaProfile_in_2D(ByVal orientation As Double) As IAtmosphere_SchaMa_2D_readonly
End Interface

Public Interface IAtmosphere_Stratified_Profile_LogLin
    Property OffSet As Double
    Property H0 As Double
    Property LinFac As Double
    Property LogFac As Double
End Interface

Public Interface IAtmosphere_Stratified_Profile_Const
    Property constval As Double
End Interface

''' <summary>
''' Curvature of a sound ray that runs horizontally through a stratified atmosphere.
''' </summary>
Public Module Radius
    ''' <summary>
    ''' Radius in metres, c(h) / (dc/dh)(h) at height h; positive when the sound speed grows with
    ''' height (downward refraction), infinite for a constant sound speed.
    ''' </summary>
    Public Function Kruemmungsradius_horizontal(ByVal atmosphere As IAtmosphere_Stratified_2D_readonly, ByVal h As Double) As Double
        Dim gradient As Double = atmosphere.dc_dh(h)
        If gradient = 0 Then Return Double.PositiveInfinity
        Return atmosphere.c(h) / gradient
    End Function
End Module
