Imports Elribex.Foundation.Basics.PhysicalQuantities

''' <summary>
''' Harmonoise effective sound speed profile along one direction:
''' c(h) = c0 + A·ln(h/d + 1) + B·h, with A = u*/κ from the wind class (κ = 0.4), B from the
''' stability class and d the displacement height.
''' </summary>
Public Class Atmosphere_Harmonoise_2D
    Inherits Atmosphere_Stratified_2D_BaseType
    Implements IAtmosphere_HarmonoiseInputProfile_readonly

    ''' <summary>
    ''' Divides the friction velocity of the wind class in LogarithmicFactor, so a us of 0.2 m/s
    ''' gives a factor of 0.5 m/s.
    ''' </summary>
    Public Const Karman As Double = 0.4

    ''' <summary>
    ''' The profile formulas read these class objects on every call, so nothing derived from them is
    ''' cached.
    ''' </summary>
    Private _stabilityclass As Harmonoise_StabilityClass_base
    Private _windclass As Harmonoise_WindClass_base
    Private _windspeedclass As Harmonoise_WindspeedClass_base

    ''' <summary>
    ''' The class objects are kept by reference and are not checked for null. A null stability or
    ''' wind class only fails later, when LinearFactor or LogarithmicFactor reads it.
    ''' </summary>
    Public Sub New(ByVal stabilityclass As Harmonoise_StabilityClass_base, ByVal windclass As Harmonoise_WindClass_base, ByVal windspeedclass As Harmonoise_WindspeedClass_base)
        _stabilityclass = stabilityclass
        _windclass = windclass
        _windspeedclass = windspeedclass
    End Sub

    Public Sub New(ByVal source As Atmosphere_Harmonoise_2D)
        If source Is Nothing Then Throw New ArgumentNullException
        ' The cast to Object selects the DeepCopyInPlace override of this class, which fills this
        ' new instance from the source.
        source.DeepCopyInPlace(CType(Me, Object))
    End Sub

    Public ReadOnly Property StabilityClass As Harmonoise_StabilityClass_base
        Get
            Return _stabilityclass
        End Get
    End Property

    Public ReadOnly Property WindClass As Harmonoise_WindClass_base
        Get
            Return _windclass
        End Get
    End Property

    ''' <summary>
    ''' Factor of ln(h/d + 1) in m/s.
    ''' </summary>
    Public ReadOnly Property LogarithmicFactor As Double
        Get
            Return _windclass.us.Value / Karman
        End Get
    End Property

    ''' <summary>
    ''' Factor of h in 1/s: S1 (day, clear) -0.04 … S3 (neutral) 0 … S5 (night, clear) +0.04.
    ''' </summary>
    Public ReadOnly Property LinearFactor As Double
        Get
            ' Subtracting 3 centres the range on neutral. S4 gives 0.02 1/s, so this term alone
            ' raises c by 0.2 m/s over 10 m.
            Return 0.02 * (_stabilityclass.number - 3)
        End Get
    End Property

#Region "Defaults"
    Public Overrides ReadOnly Property DefaultAirDensity As IPhysicalQuantityOfDouble_Density_readonly
        Get
            Return Atmosphere_Standard_ICAO.DefaultDensity
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultHumidity As IPhysicalQuantityOfDouble_RelativeHumidity_readonly
        Get
            Return Atmosphere_Stratified_ICAO._standardHumidity
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultPressure As IPhysicalQuantityOfDouble_Pressure_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardPressure
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultSoundspeed As IPhysicalQuantityOfDouble_Velocity_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardSoundspeed
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultTemperature As IPhysicalQuantityOfDouble_Temperature_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardTemperature
        End Get
    End Property
#End Region

#Region "Profile"
    ''' <summary>
    ''' d must be nonzero and h must stay above -d, or the logarithm below is undefined.
    ''' </summary>
    Private ReadOnly Property d As Double
        Get
            Return DisplacementHeight.Value
        End Get
    End Property

    Public Overrides Function v(ByVal h As Double) As Double
        ' At h = 0 the logarithm is ln 1 = 0, so the wind starts at zero. With a factor of 0.5 m/s
        ' and h = d, v is 0.5·ln 2 ≈ 0.35 m/s.
        Return LogarithmicFactor * Math.Log(h / d + 1)
    End Function

    Public Overrides Function dv_dh(ByVal h As Double) As Double
        ' Derivative of A·ln(h/d + 1), which simplifies to A/(h + d). With A = 0.5 and h + d = 10
        ' m this gives 0.05 1/s.
        Return LogarithmicFactor / (h + d)
    End Function

    Public Overrides Function c(ByVal h As Double) As Double
        ' c0 is the standard sound speed, not one derived from this profile's temperature. At h =
        ' 0 both other terms vanish, so c(0) equals c0.
        Return DefaultSoundspeed.Value + v(h) + LinearFactor * h
    End Function

    Public Overrides Function dc_dh(ByVal h As Double) As Double
        ' Radius.Kruemmungsradius_horizontal divides c by this value. With S1 (−0.04) it reaches
        ' zero, and the radius becomes infinite, at h = A/0.04 − d.
        Return dv_dh(h) + LinearFactor
    End Function

    Public Overrides Function v(ByVal h() As Double) As Double()
        ' Each array overload returns a new array of the same length. An empty input gives an
        ' empty result, and a null input makes Array.ConvertAll throw ArgumentNullException.
        Return Array.ConvertAll(h, Function(x) v(x))
    End Function

    Public Overrides Function dv_dh(ByVal h() As Double) As Double()
        Return Array.ConvertAll(h, Function(x) dv_dh(x))
    End Function

    Public Overrides Function c(ByVal h() As Double) As Double()
        Return Array.ConvertAll(h, Function(x) c(x))
    End Function

    Public Overrides Function dc_dh(ByVal h() As Double) As Double()
        Return Array.ConvertAll(h, Function(x) dc_dh(x))
    End Function
#End Region

#Region "IAtmosphere_HarmonoiseInputProfile_readonly"
    ''' <summary>
    ''' These explicit implementations are private, so they are reached only through
    ''' IAtmosphere_HarmonoiseInputProfile_readonly.
    ''' </summary>
    Private ReadOnly Property HarmonoiseTemperaturCelsius As Double Implements IAtmosphere_HarmonoiseInputProfile_readonly.TemperaturCelsius
        Get
            Return TemperaturCelsius
        End Get
    End Property

    Private ReadOnly Property HarmonoiseC0 As Double Implements IAtmosphere_HarmonoiseInputProfile_readonly.c0
        Get
            ' Equals c(0), for the reason given at c.
            Return DefaultSoundspeed.Value
        End Get
    End Property

    Private ReadOnly Property HarmonoiseTurbulenceStrength As Double Implements IAtmosphere_HarmonoiseInputProfile_readonly.TurbulenceStrength
        Get
            Return TurbulenceStrength.Value
        End Get
    End Property

    Private ReadOnly Property HarmonoiseDisplacementHeight As Double Implements IAtmosphere_HarmonoiseInputProfile_readonly.DisplacementHeight
        Get
            Return d
        End Get
    End Property

    Private ReadOnly Property EffectiveSoundSpeed_linear_factor As Double Implements IAtmosphere_HarmonoiseInputProfile_readonly.EffectiveSoundSpeed_linear_factor
        Get
            Return LinearFactor
        End Get
    End Property

    Private ReadOnly Property EffectiveSoundSpeed_logarithmic_factor As Double Implements IAtmosphere_HarmonoiseInputProfile_readonly.EffectiveSoundSpeed_logarithmic_factor
        Get
            Return LogarithmicFactor
        End Get
    End Property

    Private ReadOnly Property HarmonoiseLuftfeuchtigkeitProzent As Double Implements IAtmosphere_HarmonoiseInputProfile_readonly.LuftfeuchtigkeitProzent
        Get
            ' The default humidity is stored as a fraction, so 0.7 is reported as 70.
            Return DefaultHumidity.Value * 100
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Only the three references are copied, so source and target share the class objects. A target
    ''' that is Nothing or of another type throws.
    ''' </summary>
    Public Overrides Sub DeepCopyInPlace(ByVal target As Object)
        Dim t = TryCast(target, Atmosphere_Harmonoise_2D)
        If t Is Nothing Then Throw Basics.ExceptionThrower.ForcedException(Nothing)
        t._stabilityclass = _stabilityclass
        t._windclass = _windclass
        t._windspeedclass = _windspeedclass
    End Sub

End Class
