''' <summary>
''' Exposes a Harmonoise input profile read-only through IAtmosphere_HarmonoiseInputProfile. The
''' values live in public fields: _a and _b back the linear and logarithmic effective sound speed
''' factors, _c the turbulence strength, _d the displacement height, and _c0 and the temperature
''' back their own properties. The class has no constructor that sets these fields, so callers
''' assign them directly. Every getter reads its field live.
''' </summary>
Public Class Atmosphere_HarmonoiseInputProfile
    Implements IAtmosphere_HarmonoiseInputProfile
    ''' <summary>
    ''' The fields are public and mutable, so an assignment after the object is handed out shows at
    ''' once through the interface properties.
    ''' </summary>
    Public _a As Double
    Public _b As Double
    Public _c As Double
    Public _d As Double
    Public _c0 As Double
    Public _humidity As Double
    Public _temperaturCelsius As Double

    Public Const Defaultturbulencestrength As Double = 0.000001
    ''' <summary>
    ''' reine Annahme!!
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Defaultdisplacementheight As Double = 1

    'public props
    Public ReadOnly Property TemperaturCelsius As Double Implements IAtmosphere_HarmonoiseInputProfile.TemperaturCelsius
        Get
            Return _temperaturCelsius
        End Get
    End Property

    Public ReadOnly Property c0 As Double Implements IAtmosphere_HarmonoiseInputProfile.c0
        Get
            Return _c0
        End Get
    End Property

    Public ReadOnly Property TurbulenceStrength As Double Implements IAtmosphere_HarmonoiseInputProfile.TurbulenceStrength
        Get
            Return _c
        End Get
    End Property

    Public ReadOnly Property DisplacementHeight As Double Implements IAtmosphere_HarmonoiseInputProfile.DisplacementHeight
        Get
            Return _d
        End Get
    End Property

    Public ReadOnly Property EffectiveSoundSpeed_linear_factor As Double Implements IAtmosphere_HarmonoiseInputProfile.EffectiveSoundSpeed_linear_factor
        Get
            Return _a
        End Get
    End Property

    Public ReadOnly Property EffectiveSoundSpeed_logarithmic_factor As Double Implements IAtmosphere_HarmonoiseInputProfile.EffectiveSoundSpeed_logarithmic_factor
        Get
            Return _b
        End Get
    End Property

    Public ReadOnly Property LuftfeuchtigkeitProzent As Double Implements IAtmosphere_HarmonoiseInputProfile.LuftfeuchtigkeitProzent
        Get
            ' Every read of the humidity property throws, so code that works through the interface
            ' must not query humidity on this type.
            Throw New Exception("muss geprüft werden, ob in % oder nicht")
        End Get
    End Property
End Class
