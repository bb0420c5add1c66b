' Describes a stratified atmosphere by a Harmonoise stability class, a wind speed class and a wind
' direction, and turns it into a 2D profile for a given scene orientation. Constructors, setters
' and copy methods store the classes and direction and then call Update. Profile_in_2D projects
' the top 10 m speed of the wind speed class onto the scene direction and chooses a wind class
' from that signed component. Default values come from the ICAO standard objects and the shared
' humidity of Atmosphere_Stratified_ICAO.
Imports System.Math
Public Partial Class Atmosphere_Stratified_Harmonoise
    Inherits Atmosphere_Stratified_BaseType

    ''' <summary>
    ''' DeepCopy reaches this copy constructor through Activator. It rebuilds the stability and wind
    ''' speed class objects from their numbers, so the copy does not share them with the source. A
    ''' null source raises ArgumentNullException.
    ''' </summary>
    Sub New(ByVal atmosphere As Atmosphere_Stratified_Harmonoise)
        MyBase.New(atmosphere)
        If atmosphere IsNot Nothing Then
            _stabilityclass = Harmonoise_StabilityClass_base.CreateInstance(atmosphere.StabilityClass.number)
            _windspeedclass = Harmonoise_WindspeedClass_base.CreateInstance(atmosphere.WindSpeedClass.number)
            _winddirection = atmosphere._winddirection
        Else
            Throw New ArgumentNullException
        End If
    End Sub

    ''' <summary>
    ''' If no stability class and no wind speed class is declared, S4 and W3 are assigned to the atmosphere
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        _stabilityclass = Harmonoise_StabilityClass_base.CreateInstance(Elribex.Foundation.Atmosphere.HarmonoiseStabilityClass.S4)
        _windspeedclass = Harmonoise_WindspeedClass_base.CreateInstance(Elribex.Foundation.Atmosphere.HarmonoiseWindSpeedClass.W3)
        _winddirection = 0
        Update()
    End Sub

    Sub New(ByVal s As HarmonoiseStabilityClass, ByVal w As HarmonoiseWindSpeedClass, ByVal wd As Double)
        _stabilityclass = Harmonoise_StabilityClass_base.CreateInstance(s)
        _windspeedclass = Harmonoise_WindspeedClass_base.CreateInstance(w)
        _winddirection = wd
        Update()
    End Sub

    ''' <summary>
    ''' The class objects are stored as given, so this instance and the caller share them.
    ''' </summary>
    Sub New(ByVal s As Harmonoise_StabilityClass_base, ByVal w As Harmonoise_WindspeedClass_base, ByVal wd As Double)
        _stabilityclass = s
        _windspeedclass = w
        _winddirection = wd
        Update()
    End Sub


    Public Property WindSpeedClass As Harmonoise_WindspeedClass_base
        Get
            Return _windspeedclass
        End Get
        Set(ByVal value As Harmonoise_WindspeedClass_base)
            _windspeedclass = value
            Update()
        End Set
    End Property

    Public Property StabilityClass As Harmonoise_StabilityClass_base
        Get
            Return _stabilityclass
        End Get
        Set(ByVal value As Harmonoise_StabilityClass_base)
            _stabilityclass = value
            Update()
        End Set
    End Property

    Public Sub SetStabilityClass(s As HarmonoiseStabilityClass)
        _stabilityclass = Harmonoise_StabilityClass_base.CreateInstance(s)
        Update()
    End Sub

    Public Sub SetWindspeedClass(w As HarmonoiseWindSpeedClass)
        _windspeedclass = Harmonoise_WindspeedClass_base.CreateInstance(w)
        Update()
    End Sub

    Public ReadOnly Property Winddirection As Double
        Get
            Return _winddirection
        End Get
    End Property

    ''' <summary>
    ''' Each constructor, setter and copy method calls this after storing new values.
    ''' </summary>
    Private Sub Update()
    End Sub

    Public Overrides ReadOnly Property DefaultAirDensity As Double
        Get
            Return Atmosphere_Standard_ICAO.DefaultDensity
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultHumidity As Double
        Get
            ' Reads the shared field that the static constructor of Atmosphere_Stratified_ICAO
            ' sets to 0.7.
            Return Atmosphere_Stratified_ICAO._standardHumidity
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultPressure As Double
        Get
            Return Atmosphere_Standard_ICAO._standardPressure
        End Get
    End Property


    Public Overrides ReadOnly Property DefaultSoundspeed As Double
        Get
            Return Atmosphere_Standard_ICAO._standardSoundspeed
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultTemperature As Double
        Get
            Return Atmosphere_Standard_ICAO._standardTemperature
        End Get
    End Property

    Default Public Overrides ReadOnly Property Profile_in_2D(ByVal sceneorientation As Double) As IAtmosphere_Stratified_2D
        Get
            ' Cos works in radians, so the orientation and the wind direction must be radians.
            ' Example: with orientation 0 and wind direction 0, the angle is π and the component
            ' is -max_v_10m. With orientation equal to the wind direction plus π, the angle is 2π
            ' and the component is +max_v_10m.
            Dim angle As Double = sceneorientation - _winddirection + PI
            Dim Uplus As Double = _windspeedclass.max_v_10m
            Dim velocity = Uplus * Cos(angle)
            ' The component can be negative or zero, and the wind class is chosen from the signed
            ' value.
            Dim windclass As Harmonoise_WindClass_base = Harmonoise_WindClass_base.CreateInstance(velocity)
            Return New Atmosphere_Harmonoise_2D(_stabilityclass, windclass, _windspeedclass)
        End Get
    End Property


    ''' <summary>
    ''' Activator looks for a constructor on the runtime type that accepts Me. A subclass therefore
    ''' needs such a constructor, or the copy fails at run time.
    ''' </summary>
    Public Overrides Function DeepCopy() As Atmosphere_Stratified_BaseType
        Dim result = Activator.CreateInstance(Me.GetType, New Object() {Me})
        Return DirectCast(result, Atmosphere_Stratified_Harmonoise)
    End Function

    ''' <summary>
    ''' References are copied, so the target shares the class objects with this instance. A null
    ''' target is ignored without error.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As Atmosphere_Stratified_Harmonoise)
        If target IsNot Nothing Then
            target._windspeedclass = Me._windspeedclass
            target._stabilityclass = Me._stabilityclass
            target._winddirection = Me._winddirection
            target.Update()
        End If
    End Sub

    ''' <summary>
    ''' A null target, or one of another type, throws through ExceptionThrower.
    ''' </summary>
    Public Overloads Overrides Sub DeepCopyInPlace(target As Object)
        If target IsNot Nothing AndAlso TypeOf target Is Atmosphere_Stratified_Harmonoise Then
            DeepCopyInPlace(DirectCast(target, Atmosphere_Stratified_Harmonoise))
        Else
            Throw Basics.ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub

End Class
