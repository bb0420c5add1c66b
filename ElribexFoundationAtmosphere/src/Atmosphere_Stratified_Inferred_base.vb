' Supplies an ICAO-style pressure profile and an abstract atmosphere that turns measured height
' points into strata for temperature and wind speed. Each Add_ method appends a point and
' immediately calls the subclass's Update, which builds the strata lists; the lookup methods then
' scan those lists. Temperature strata describe potential temperature and convert it to
' temperature through the pressure profile they are given, so pressure, temperature and their
' height derivatives all hang on that profile object. Wind speed strata get element-wise array
' forms of v and dv_dh from their base.
Option Explicit On
Option Strict On


Imports Elribex.Foundation.Basics

''' <summary>
''' Pressure in hPa against height in metres: below 11000 m a power law of the linearly falling
''' temperature, above it exponential decay from 226.32 hPa.
''' </summary>
Public Class Atmosphere_Stratified_Profile_ICAO_pressure
    Implements IAtmosphere_Stratified_Profile_readonly
    Private Const Temperature0m As Double = 288.16
    Private Const Pressure0m As Double = 1013.25
    Private Const Temperature11km As Double = 216.66
    Private Const Pressure11km As Double = 226.32

    ''' <summary>
    ''' Reference point of the lower layer; the default constructor sets 1013.25 hPa and 288.16 K at
    ''' 0 m.
    ''' </summary>
    Private p0 As Double
    Private T0 As Double
    Private h0 As Double

    Public Sub New()
        p0 = Pressure0m
        T0 = Temperature0m
        h0 = 0
    End Sub
    ''' <summary>
    ''' The 11000 m switch is an absolute height and does not move with in_h0.
    ''' </summary>
    Public Sub New(in_h0 As Double, in_p0 As Double, in_T0 As Double)
        h0 = in_h0
        p0 = in_p0
        T0 = in_T0
    End Sub

    Function Temperature(h As Double) As Double
        If (h < 11000) Then
            ' Lapse of 0.0065 K per metre measured from h0; with the defaults h=1000 gives
            ' 288.16-6.5 = 281.66 K.
            Return T0 - 0.0065 * (h - h0)
        Else
            Return Temperature11km
        End If
    End Function
    Function val(h As Double) As Double Implements IAtmosphere_Stratified_Profile_readonly.val
        If (h < 11000) Then
            ' With the defaults at h=1000 the ratio is about 0.97744, and 0.97744^5.2561 is about
            ' 0.887, so about 898.7 hPa; h=h0 returns p0 exactly.
            Return p0 * (Temperature(h) / T0) ^ 5.2561
        Else
            ' Pressure falls tenfold every 14602 m above 11000 m: 226.32 at 11000, 22.632 at
            ' 25602. This branch uses none of p0, T0 or h0.
            Return Pressure11km * 10 ^ ((11000 - h) / 14602.0)
        End If
    End Function

    Function dval_dh(h As Double) As Double Implements IAtmosphere_Stratified_Profile_readonly.dval_dh
        If (h < 11000) Then
            ' Derivative of the power law: 5.2561 × 0.0065 = 0.03416465, and the chain rule lowers
            ' the exponent to 4.2561 and divides by T0.
            Return -0.03416465 * p0 * ((T0 - 0.0065 * (h - h0)) / T0) ^ 4.2561 / T0
        Else
            ' Derivative of 226.32·10^x with x = (11000-h)/14602: 2^(x-1)·5^x equals 10^x/2 and
            ' 7301 is 14602/2, so this is -226.32·10^x·ln10/14602.
            Return -((2 ^ (-1 + (11000 - h) / 14602.0) * 5 ^ ((11000 - h) / 14602.0) * Pressure11km * Math.Log(10)) / 7301.0)
        End If
    End Function
End Class

''' <summary>
''' Holds the raw points per quantity and the strata a subclass derives from them; temperature and
''' wind speed queries are answered by the stratum that covers h.
''' </summary>
Public MustInherit Class Atmosphere_Stratified_Inferred_base
    Inherits Atmosphere_Stratified_BaseType
    Implements IStratified_Profile_T_readonly, IStratified_Profile_v_readonly, Foundation.Basics.IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Inferred_base)

#Region "Constants"
    Protected Const R_trockene_Luft As Double = 0.289644
    Protected Const c_p_trockene_Luft As Double = 1.005 ' specific heat capacity at const pressure [kJ/kgK]

    Protected Const p0_dry_adiabatic As Double = 1000 'hPa


#End Region


    ''' <summary>
    ''' Raw points in insertion order; Prepare_Lists sorts and de-duplicates the temperature and
    ''' wind speed lists.
    ''' </summary>
    Protected temperatures As New List(Of TemperaturePoint)
    Protected windspeeds As New List(Of WindspeedPoint)
    Protected winddirections As New List(Of WinddirectionPoint)
    Protected humidities As New List(Of HumidityPoint)

    ''' <summary>
    ''' Defaults to the ICAO profile from 1013.25 hPa and 288.16 K at 0 m.
    ''' </summary>
    Protected pressure_profile As Atmosphere_Stratified_Profile_ICAO_pressure

    ''' <summary>
    ''' Not created by this class: T_in_K, dT_dh, v and dv_dh iterate them, so they must be assigned
    ''' before any lookup.
    ''' </summary>
    Protected strata_temperature As List(Of Stratum_Temperature_base)
    Protected strata_windspeed As List(Of Stratum_Windspeed_base)

    Protected z0 As Double = Double.NaN

    ''' <summary>
    ''' Runs after every single added point, so it may see lists holding very few points.
    ''' </summary>
    Protected MustOverride Sub Update()

    Public Sub New(Optional in_pressure_profile As Atmosphere_Stratified_Profile_ICAO_pressure = Nothing)
        If IsNothing(in_pressure_profile) Then
            pressure_profile = New Atmosphere_Stratified_Profile_ICAO_pressure()
        Else
            pressure_profile = in_pressure_profile
        End If
    End Sub

    ''' <summary>
    ''' The base part is built from inatm first, then DeepCopyInPlace copies this class's fields
    ''' onto the new object.
    ''' </summary>
    Public Sub New(inatm As Atmosphere_Stratified_Inferred_base)
        MyBase.New(inatm)
        inatm.DeepCopyInPlace(Me)
    End Sub

    Protected Function pressure_vs_h(h As Double) As Double
        Return pressure_profile.val(h)

    End Function

    ''' <summary>
    ''' Fügt einen Temperaturpunkt in K hinzu
    ''' </summary>
    Public Sub Add_Temperature_point(h As Double, T As Double)
        ' Values below 100 are taken to be Celsius and rejected.
        If T < 100 Then Throw ExceptionThrower.ForcedException("Temperatur in K erwartet.")
        Dim tpoint As New TemperaturePoint(h, T)
        temperatures.Add(tpoint)
        Update()
    End Sub
    ''' <summary>
    ''' Fügt einen Temperaturpunkt in C hinzu, also h Meter über Null
    ''' </summary>
    ''' <param name="h">Höhe in Metern</param>
    ''' <param name="T">Temperatur in C</param>
    Public Sub Add_Temperature_point_in_C(h As Double, T As Double)
        ' Values above 100 are taken to be Kelvin and rejected; 273.16 is the offset used in every
        ' conversion here, so 15 °C is stored as 288.16 K.
        If T > 100 Then Throw ExceptionThrower.ForcedException("Temperatur in C erwartet.")
        Dim tpoint As New TemperaturePoint(h, T + 273.16)
        temperatures.Add(tpoint)
        Update()
    End Sub

    Public Sub Add_Windspeed_point(h As Double, v As Double)
        Dim vpoint As New WindspeedPoint(h, v)
        windspeeds.Add(vpoint)
        Update()
    End Sub
    Public Sub Add_Winddirection_point(h As Double, dir As Double)
        Dim dirpoint As New WinddirectionPoint(h, dir)
        winddirections.Add(dirpoint)
        Update()
    End Sub
    Public Sub Add_RelHumidity_point(h As Double, relhumidity As Double)
        Dim humpoint As New HumidityPoint(h, relhumidity)
        humidities.Add(humpoint)
        Update()
    End Sub

    Public Sub Add_RelHumidity_in_percent_point(h As Double, relhumidity As Double)
        ' Percent is divided by 100, so HumidityPoint's 0..1 check admits 0..100 percent.
        Dim humpoint As New HumidityPoint(h, relhumidity / 100)
        humidities.Add(humpoint)
        Update()
    End Sub

    Public Function T_in_C(h As Double) As Double Implements IStratified_Profile_T_readonly.T_in_C
        Return T_in_K(h) - 273.16
    End Function
    ''' <summary>
    ''' Uses the first stratum in list order whose hmax is at least h, so the list must be
    ''' ascending; hmin is not checked, so heights below the first stratum use it too. With strata
    ''' [0–100] and [100–500], h=100 goes to the first and h=600 throws.
    ''' </summary>
    Public Function T_in_K(h As Double) As Double Implements IStratified_Profile_T_readonly.T_in_K
        For Each stratum As Stratum_Temperature_base In strata_temperature
            If h > stratum.hmax Then Continue For
            Return stratum.T_in_K(h)
        Next
        Throw New Exception
    End Function
    ''' <summary>
    ''' Same selection as T_in_K; at a shared boundary the lower stratum's slope is used.
    ''' </summary>
    Public Function dT_dh(h As Double) As Double Implements IStratified_Profile_T_readonly.dT_dh
        For Each stratum As Stratum_Temperature_base In strata_temperature
            If h > stratum.hmax Then Continue For
            Return stratum.dT_dh(h)
        Next
        Throw New Exception
    End Function
    ''' <summary>
    ''' Same first-match scan over strata_windspeed; heights above the last hmax throw.
    ''' </summary>
    Public Function v(h As Double) As Double Implements IStratified_Profile_v_readonly.v
        For Each stratum As Stratum_Windspeed_base In strata_windspeed
            If h > stratum.hmax Then Continue For
            Return stratum.v(h)
        Next
        Throw New Exception
    End Function
    Public Function dv_dh(h As Double) As Double Implements IStratified_Profile_v_readonly.dv_dh
        For Each stratum As Stratum_Windspeed_base In strata_windspeed
            If h > stratum.hmax Then Continue For
            Return stratum.dv_dh(h)
        Next
        Throw New Exception
    End Function
    ''' <summary>
    ''' Sorting uses the points' own comparison; duplicates are found only between neighbours, so
    ''' equal heights must sort next to each other.
    ''' </summary>
    Protected Sub Prepare_Lists()


        temperatures.Sort()
        Dim i As Integer = 0
        While (i + 1 < temperatures.Count)
            ' Removing index i keeps the later of two equal heights and leaves i unchanged, so a
            ' run of three or more collapses to one: heights 0,10,10,20 become 0,10,20, keeping
            ' the second 10.
            If (temperatures(i).h = temperatures(i + 1).h) Then
                temperatures.RemoveAt(i)
            Else
                i += 1
            End If
        End While

        ' Wind directions and humidities are neither sorted nor de-duplicated here.
        windspeeds.Sort()
        i = 0
        While (i + 1 < windspeeds.Count)
            If (windspeeds(i).h = windspeeds(i + 1).h) Then
                windspeeds.RemoveAt(i)
            Else
                i += 1
            End If
        End While
    End Sub

#Region "Deep Copy"
    Public Shadows Function DeepCopy() As Atmosphere_Stratified_Inferred_base Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Inferred_base).DeepCopy
        ' Always throws; copies come from the copy constructor or DeepCopyInPlace instead.
        Throw ExceptionThrower.ForcedException(Nothing)
    End Function

    Public Overloads Sub DeepCopyInPlace(target As Atmosphere_Stratified_Inferred_base) Implements IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Inferred_base).DeepCopyInPlace
        ' A Nothing target throws; the base fields are copied before this class's fields.
        If target Is Nothing Then Throw ExceptionThrower.ForcedException(Nothing)
        MyBase.DeepCopyInPlace(target)

        ' The point lists are new, the points and the strata are shared: Update sets p and theta of
        ' the points from the same pressure profile and builds its strata in new lists.
        target.temperatures = New List(Of TemperaturePoint)(temperatures)
        target.windspeeds = New List(Of WindspeedPoint)(windspeeds)
        target.winddirections = New List(Of WinddirectionPoint)(winddirections)
        target.humidities = New List(Of HumidityPoint)(humidities)
        target.pressure_profile = pressure_profile
        target.strata_temperature = strata_temperature
        target.strata_windspeed = strata_windspeed
        target.z0 = z0
    End Sub

    ''' <summary>
    ''' Applies the scalar v to each height; an empty array gives an empty result, because res(-1)
    ''' has no elements.
    ''' </summary>
    Private Function v(h As Double()) As Double() Implements IStratified_Profile_v_readonly.v
        Dim maxind As Integer = h.Length - 1
        Dim res(maxind) As Double
        For i As Integer = 0 To maxind
            res(i) = v(h(i))
        Next
        Return res
    End Function

    Public Function dv_dh(h As Double()) As Double() Implements IStratified_Profile_v_readonly.dv_dh
        Dim maxind As Integer = h.Length - 1
        Dim res(maxind) As Double
        For i As Integer = 0 To maxind
            res(i) = dv_dh(h(i))
        Next
        Return res
    End Function

#End Region

 
End Class


''' <summary>
''' Subclasses supply potential temperature Theta and its slope, and this base turns them into
''' temperature using the pressure from the given profile.
''' </summary>
Public MustInherit Class Stratum_Temperature_base
    Inherits Stratum_base
    Implements IStratified_Profile_T_readonly

#Region "Constants"
    ''' <summary>
    ''' Their ratio, 0.289644/1.005 ≈ 0.2882, is the exponent applied to the pressure ratio against
    ''' p0_dry_adiabatic.
    ''' </summary>
    Protected Const R_trockene_Luft As Double = 0.289644
    Protected Const c_p_trockene_Luft As Double = 1.005 ' specific heat capacity at const pressure [kJ/kgK]

    Protected Const p0_dry_adiabatic As Double = 1000 'hPa


    Protected pressureprofile As Atmosphere_Stratified_Profile_ICAO_pressure

#End Region
    Public MustOverride Function Theta(h As Double) As Double
    Public MustOverride Function dTheta_dh(h As Double) As Double

    Protected Sub New(in_hmin As Double, in_hmax As Double, in_p_profile As Atmosphere_Stratified_Profile_ICAO_pressure)
        MyBase.New(in_hmin, in_hmax)
        pressureprofile = in_p_profile
    End Sub


    Protected Function pressure_vs_h(h As Double) As Double
        Return pressureprofile.val(h)
    End Function
    Protected Function dpressure_dh(h As Double) As Double
        Return pressureprofile.dval_dh(h)
    End Function

    ''' <summary>
    ''' Divides theta by (1000/p)^0.2882; at about 898.7 hPa that factor is about 1.0313, so theta
    ''' 290 K gives about 281.2 K.
    ''' </summary>
    Private Function ThetaToT(in_theta As Double, h As Double) As Double
        Dim p As Double = pressure_vs_h(h)
        Dim f3 As Double = (p0_dry_adiabatic / p) ^ (R_trockene_Luft / c_p_trockene_Luft)
        Return in_theta / f3
    End Function

    ''' <summary>
    ''' Temperatur in °C
    ''' </summary>
    Public Function T_in_C(h As Double) As Double Implements IStratified_Profile_T_readonly.T_in_C
        Return ThetaToT(Theta(h), h) - 273.16
    End Function

    ''' <summary>
    ''' Temperatur in K
    ''' </summary>
    Public Function T_in_K(h As Double) As Double Implements IStratified_Profile_T_readonly.T_in_K
        Return ThetaToT(Theta(h), h)
    End Function

    Public Function dT_dh(h As Double) As Double Implements IStratified_Profile_T_readonly.dT_dh
        Dim p As Double = pressure_vs_h(h)
        Dim dp As Double = dpressure_dh(h)

        ' Chain rule on T = Theta·(p/1000)^k with k = R/cp: dT/dh = dTheta/dh·(p/1000)^k +
        ' Theta·k·(p/1000)^(k-1)/1000·dp/dh, where f3 is the pressure factor in the second term.
        Dim f3 As Double = (R_trockene_Luft / c_p_trockene_Luft) * (p / p0_dry_adiabatic) ^ (R_trockene_Luft / c_p_trockene_Luft - 1) / p0_dry_adiabatic ' df/dp
        Return dTheta_dh(h) * (p / p0_dry_adiabatic) ^ (R_trockene_Luft / c_p_trockene_Luft) + Theta(h) * f3 * dp
    End Function

End Class

''' <summary>
''' Subclasses supply the scalar v and dv_dh; the array forms here call them once per element.
''' </summary>
Public MustInherit Class Stratum_Windspeed_base
    Inherits Stratum_base
    Implements IStratified_Profile_v_readonly

    Public MustOverride Function v(h As Double) As Double Implements IStratified_Profile_v_readonly.v
    Public MustOverride Function dv_dh(h As Double) As Double Implements IStratified_Profile_v_readonly.dv_dh

    Public Function v(h As Double()) As Double() Implements IStratified_Profile_v_readonly.v
        Dim maxind As Integer = h.Length - 1
        Dim res(maxind) As Double
        For i As Integer = 0 To maxind
            res(i) = v(h(i))
        Next
        Return res
    End Function

    Public Function dv_dh(h As Double()) As Double() Implements IStratified_Profile_v_readonly.dv_dh
        Dim maxind As Integer = h.Length - 1
        Dim res(maxind) As Double
        For i As Integer = 0 To maxind
            res(i) = dv_dh(h(i))
        Next
        Return res
    End Function

    Protected Sub New(in_hmin As Double, in_hmax As Double)
        MyBase.New(in_hmin, in_hmax)
    End Sub

End Class
