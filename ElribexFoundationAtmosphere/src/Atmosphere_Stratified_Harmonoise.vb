' Describes a layered atmosphere by a Harmonoise stability class, a wind-speed class and a wind
' direction, and turns them into the 2D input for a vertical section at a given orientation.
' Constructors and setters store the three values, building classes from enum values through
' CreateInstance factories and keeping the direction as a deep copy. Profile_in_2D projects the
' wind speed onto the section to choose a wind class. Default air properties are the shared ICAO
' values.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports System.Math

''' <summary>
''' 该对象提供任意高度和任意水平位置处的空气参数。
''' </summary>
Public Class Atmosphere_Stratified_Harmonoise
    Inherits Atmosphere_Stratified_BaseType

    ''' <summary>
    ''' Copy constructor, reached by DeepCopy through Activator. The base copy constructor receives
    ''' the source before the Nothing check here throws ArgumentNullException.
    ''' </summary>
    Public Sub New(atmosphere As Atmosphere_Stratified_Harmonoise)
        MyBase.New(atmosphere)
        If atmosphere IsNot Nothing Then
            ' The classes are rebuilt from the source's numbers with the same factories the enum
            ' constructor uses.
            _stabilityclass = Harmonoise_StabilityClass_base.CreateInstance(atmosphere.StabilityClass.number)
            _windspeedclass = Harmonoise_WindspeedClass_base.CreateInstance(atmosphere.WindSpeedClass.number)
            _winddirection = atmosphere._winddirection.DeepCopy
        Else
            Throw New ArgumentNullException()
        End If
    End Sub

    ''' <summary>
    ''' 初始化一个普通大气
    ''' </summary>
    Public Sub New()
        _stabilityclass = Harmonoise_StabilityClass_base.CreateInstance(HarmonoiseStabilityClass.S4)
        _windspeedclass = Harmonoise_WindspeedClass_base.CreateInstance(HarmonoiseWindSpeedClass.W3)
        _winddirection = New PhysicalQuantityOfDouble_Orientation(0)
        Update()
    End Sub

    ''' <summary>
    ''' 初始化一个给定参数的Atmosphere_Stratified_Harmonoise
    ''' </summary>
    ''' <param name="s">大气稳定度类型</param>
    ''' <param name="w">风速等级</param>
    ''' <param name="wd">风向</param>
    Public Sub New(s As HarmonoiseStabilityClass, w As HarmonoiseWindSpeedClass, wd As PhysicalQuantityOfDouble_Orientation_readonly)
        _stabilityclass = Harmonoise_StabilityClass_base.CreateInstance(s)
        _windspeedclass = Harmonoise_WindspeedClass_base.CreateInstance(w)
        _winddirection = wd.DeepCopy
        Update()
    End Sub

    ''' <summary>
    ''' 初始化一个给定参数的Atmosphere_Stratified_Harmonoise
    ''' </summary>
    ''' <param name="s">大气稳定度类型</param>
    ''' <param name="w">风速等级</param>
    ''' <param name="wd">风向</param>
    Public Sub New(s As Harmonoise_StabilityClass_base, w As Harmonoise_WindspeedClass_base, wd As PhysicalQuantityOfDouble_Orientation_readonly)
        ' Unlike the enum overload, the class objects are stored as given.
        _stabilityclass = s
        _windspeedclass = w
        _winddirection = wd.DeepCopy
        Update()
    End Sub

#Region "风速类型"

    ''' <summary>
    ''' 风速类型
    ''' </summary>
    Public Property WindSpeedClass As Harmonoise_WindspeedClass_base
        Get
            Return _windspeedclass
        End Get
        Set(value As Harmonoise_WindspeedClass_base)
            _windspeedclass = value
            Update()
        End Set
    End Property
    Private _windspeedclass As Harmonoise_WindspeedClass_base
#End Region

#Region "稳定度类型"

    ''' <summary>
    ''' 稳定度类型
    ''' </summary>
    Public Property StabilityClass As Harmonoise_StabilityClass_base
        Get
            Return _stabilityclass
        End Get
        Set(value As Harmonoise_StabilityClass_base)
            _stabilityclass = value
            Update()
        End Set
    End Property
    Private _stabilityclass As Harmonoise_StabilityClass_base

    ''' <summary>
    ''' Enum shortcuts for the StabilityClass and WindSpeedClass setters: they build the object with
    ''' the factory, then call Update as the property setters do.
    ''' </summary>
    Sub SetStabilityClass(s As HarmonoiseStabilityClass)
        _stabilityclass = Harmonoise_StabilityClass_base.CreateInstance(s)
        Update()
    End Sub

    Sub SetWindspeedClass(w As HarmonoiseWindSpeedClass)
        _windspeedclass = Harmonoise_WindspeedClass_base.CreateInstance(w)
        Update()
    End Sub
#End Region

#Region "风向"
    Public ReadOnly Property Winddirection As PhysicalQuantityOfDouble_Orientation_readonly
        Get
            Return _winddirection
        End Get
    End Property
    Private _winddirection As PhysicalQuantityOfDouble_Orientation_readonly

    Private Sub Update()
    End Sub

#End Region

#Region "默认值"

    ''' <summary>
    ''' 标准空气密度
    ''' </summary>
    Public Overrides ReadOnly Property DefaultAirDensity As IPhysicalQuantityOfDouble_Density_readonly
        Get
            ' Every default is the same shared ICAO object that Atmosphere_Stratified_ICAO
            ' returns, so the two types report identical defaults.
            Return Atmosphere_Standard_ICAO.DefaultDensity
        End Get
    End Property

    ''' <summary>
    ''' 标准空气湿度
    ''' </summary>
    Public Overrides ReadOnly Property DefaultHumidity As IPhysicalQuantityOfDouble_RelativeHumidity_readonly
        Get
            Return Atmosphere_Stratified_ICAO._standardHumidity
        End Get
    End Property

    ''' <summary>
    ''' 标准空气压强
    ''' </summary>
    Public Overrides ReadOnly Property DefaultPressure As IPhysicalQuantityOfDouble_Pressure_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardPressure
        End Get
    End Property

    ''' <summary>
    ''' 标准空气声速
    ''' </summary>
    Public Overrides ReadOnly Property DefaultSoundspeed As IPhysicalQuantityOfDouble_Velocity_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardSoundspeed
        End Get
    End Property

    ''' <summary>
    ''' 标准空气温度
    ''' </summary>
    Public Overrides ReadOnly Property DefaultTemperature As IPhysicalQuantityOfDouble_Temperature_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardTemperature
        End Get
    End Property
#End Region

#Region "Harmonoise 2维输入"
    ''' <summary>
    ''' 给定2维剖面扫描线对应的角度，给出Atmosphere_Stratified_Harmonoise 2维输入，可直接用于Harmonoise 2维计算。
    ''' </summary>
    ''' <param name="sceneorientation">2维竖直剖面垂直于Scene_Harmonoise.HoriPosiQueryline，量纲为国际单位rad</param>
    ''' <returns>用于求解atmosphere_stratified_harmonoise_2d的输入集合</returns>
    Public Overrides ReadOnly Property Profile_in_2D(ByVal sceneorientation As Double) As IAtmosphere_Stratified_2D_readonly
        Get
            Dim __windclass As Harmonoise_WindClass_base,
                windorientation As Double,
                windspeed,
                vx As Double
            ' Both angles are in radians and the wind direction is turned by PI. If the section
            ' orientation equals the wind direction, the angle is PI and vx = -windspeed. If they
            ' are PI/2 apart, the cosine is about 0 and vx is near zero.
            windorientation = sceneorientation - _winddirection.Value(Units.UnitsEnum.Orientation_radiant) + PI
            ' The class's max_v_10m value is the speed, so every wind in one class projects with
            ' the same magnitude.
            windspeed = _windspeedclass.max_v_10m.Value
            vx = windspeed * Cos(windorientation)
            ' The signed along-section component picks the wind class, so one atmosphere can give
            ' different classes for different section orientations.
            __windclass = Harmonoise_WindClass_base.CreateInstance(New PhysicalQuantityOfDouble_Velocity(vx))

            ' A new 2D object is built on each read.
            Return New Atmosphere_Harmonoise_2D(_stabilityclass, __windclass, _windspeedclass)
        End Get
    End Property

#End Region

    Public Overrides Function DeepCopy() As Atmosphere_Stratified_BaseType
        ' Activator looks for a constructor that accepts the instance, here the copy constructor.
        ' A subclass needs such a public one-argument constructor for this call to succeed.
        Return Activator.CreateInstance(Me.GetType, Me)
    End Function

    ''' <summary>
    ''' The class objects are assigned directly while the direction is deep-copied. A Nothing target
    ''' is ignored here but throws in the Object overload.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As Atmosphere_Stratified_Harmonoise)
        If target Is Nothing Then Exit Sub
        target._windspeedclass = _windspeedclass
        target._stabilityclass = _stabilityclass
        target._winddirection = _winddirection.DeepCopy
        target.Update()
    End Sub
    Public Overloads Overrides Sub DeepCopyInPlace(target As Object)
        ' Nothing, or any object that is not this type or a subclass, ends in the exception built
        ' by ExceptionThrower.ForcedException.
        If target IsNot Nothing AndAlso TypeOf target Is Atmosphere_Stratified_Harmonoise Then
            DeepCopyInPlace(DirectCast(target, Atmosphere_Stratified_Harmonoise))
        Else
            Throw Basics.ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub
End Class
