' Builds piecewise vertical profiles from measured points. Temperatures are turned into theta,
' grouped by stability and gradient, and fitted stratum by stratum into strata_temperature. Wind
' speeds are then fitted pair by pair into strata_windspeed. Update drives the sequence: each
' builder calls its GetNext…Stratum from index 0, and every call appends one stratum and returns
' the index where the next one starts, or -1 when done. Neighbouring strata share their boundary
' point, the first starts at h = 0 and the last reaches infinity. Afterwards the lowest strata are
' replaced near the ground and slope jumps between temperature strata are blended.
Imports Elribex.Foundation.Basics

Public Class Atmosphere_Stratified_Inferred_z0_set
    Inherits Atmosphere_Stratified_Inferred_base
    Implements Basics.IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Inferred_z0_set)

    ''' <summary>
    ''' The optional pressure profile goes to the base constructor before z0 is stored; Nothing is
    ''' forwarded unchanged.
    ''' </summary>
    Public Sub New(ByVal in_z0 As Double, Optional ByVal in_pressure_profile As Atmosphere_Stratified_Profile_ICAO_pressure = Nothing)
        MyBase.New(in_pressure_profile)
        Me.z0 = in_z0
    End Sub

    ''' <summary>
    ''' Copy constructor used by DeepCopy; copying is done by the base constructor and nothing is
    ''' set here.
    ''' </summary>
    Public Sub New(ByVal inatm As Atmosphere_Stratified_Inferred_z0_set)
        MyBase.New(inatm)
    End Sub

#Region "Implementations from base class"

    ''' <summary>
    ''' The Default* properties return shared standard values from the ICAO classes, so they do not
    ''' depend on the measured points.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultAirDensity() As PhysicalQuantities.IPhysicalQuantityOfDouble_Density_readonly
        Get
            Return Atmosphere_Standard_ICAO.DefaultDensity
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultHumidity() As PhysicalQuantities.IPhysicalQuantityOfDouble_RelativeHumidity_readonly
        Get
            Return Atmosphere_Stratified_ICAO._standardHumidity
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultPressure() As PhysicalQuantities.IPhysicalQuantityOfDouble_Pressure_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardPressure
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultSoundspeed() As PhysicalQuantities.IPhysicalQuantityOfDouble_Velocity_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardSoundspeed
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultTemperature() As PhysicalQuantities.IPhysicalQuantityOfDouble_Temperature_readonly
        Get
            Return Atmosphere_Standard_ICAO._standardTemperature
        End Get
    End Property


    Default Public Overrides ReadOnly Property Profile_in_2D(ByVal orientation As Double) As IAtmosphere_Stratified_2D_readonly
        Get
            Throw New NotImplementedException
        End Get

    End Property

    ''' <summary>
    ''' Compares theta of the point at an index and the next one: rising gives stable, falling gives
    ''' unstable, equal gives neutral.
    ''' </summary>
    Private Function GetStability(ByVal T1 As Double, ByVal T2 As Double) As Stability
        If T1 < T2 Then Return Stability.stable
        If T1 > T2 Then Return Stability.unstable
        Return Stability.neutral
    End Function


    ''' <summary>
    ''' Slope of measured T, not theta, so run detection judges stability on theta but gradient
    ''' steepness on T.
    ''' </summary>
    Private Function TemperatureGradient(ByVal index1 As Integer, ByVal index2 As Integer) As Double
        Return (temperatures(index2).T - temperatures(index1).T) / (temperatures(index2).h - temperatures(index1).h)
    End Function

    ''' <summary>
    ''' Counts how many points from startindex form one run, in which every pair keeps the stability
    ''' of the first pair and the absolute T gradient never grows. It returns 0, 1 or 2 when only
    ''' that many points remain, and otherwise at least 2, because the first pair always counts.
    ''' Example with 5 points from index 0: if pair (1,2) changes stability the result is 2; if all
    ''' pairs agree and gradients shrink the result is 5.
    ''' </summary>
    Protected Function TemperaturesInSameStabilityClassWithDecreesingGradient(ByVal startindex As Integer) As Integer
        If startindex >= temperatures.Count Then Return 0
        If startindex + 1 = temperatures.Count Then Return 1
        If startindex + 2 = temperatures.Count Then Return 2

        Dim Temperatures_Stability As Stability
        Temperatures_Stability = GetStability(temperatures(startindex).theta, temperatures(startindex + 1).theta)

        Dim grad As Double
        grad = TemperatureGradient(startindex, startindex + 1)

        Dim c As Integer = 1
        ' Each pass tests the pair (startindex+c, startindex+c+1); a break returns c+1, the number
        ' of points accepted so far.
        Do While (startindex + c + 1) < temperatures.Count
            Dim nextStability = GetStability(temperatures(startindex + c).theta, temperatures(startindex + c + 1).theta)
            If nextStability <> Temperatures_Stability Then
                Return c + 1
            End If
            Dim nextgrad As Double
            nextgrad = TemperatureGradient(startindex + c, startindex + c + 1)
            ' Equal magnitudes continue the run; only a steeper next pair ends it.
            If Math.Abs(grad) < Math.Abs(nextgrad) Then
                Return c + 1
            End If
            grad = nextgrad
            c += 1
        Loop
        Return c + 1
    End Function

    ''' <summary>
    ''' Appends one temperature stratum starting at startindex and returns the index of the point
    ''' that starts the next one, or -1 once the last point is used. Cases 0 and 1 are valid only on
    ''' the first call: no points give the ICAO linear stratum over all heights and one point gives
    ''' constant theta. Reaching them later throws.
    ''' </summary>
    Protected Function GetNextTemperatureStratum(ByVal startindex As Integer) As Integer
        Select Case TemperaturesInSameStabilityClassWithDecreesingGradient(startindex)
            Case 0
                If startindex = 0 Then
                    Dim stratum As New Stratum_Temperature_lin_ICAO(0, Double.PositiveInfinity, pressure_profile)
                    strata_temperature.Add(stratum)
                    Return -1
                Else
                    Throw ExceptionThrower.ForcedException("ungültige Schicht")
                End If
            Case 1
                If startindex = 0 Then
                    Dim stratum As New Stratum_Temperature_const(0, Double.PositiveInfinity, pressure_profile, temperatures(0).theta)
                    strata_temperature.Add(stratum)
                    Return -1
                Else
                    Throw ExceptionThrower.ForcedException("ungültige Schicht")
                End If
            ' Two points remain, or a run ended after its first pair: theta follows the straight
            ' line through both points. Example: h=10, theta=290 and h=50, theta=292 give slope
            ' Theta0 = 0.05 and intercept a = 289.5. A zero slope uses a constant stratum instead.
            Case 2
                Dim hmin As Double
                ' The first stratum always reaches down to h = 0 and a stratum ending at the last
                ' point extends to infinity; otherwise the bounds are the two data heights.
                If startindex = 0 Then
                    hmin = 0
                Else
                    hmin = temperatures(startindex).h
                End If
                Dim hmax As Double
                If startindex + 2 = temperatures.Count Then
                    hmax = Double.PositiveInfinity
                Else
                    hmax = temperatures(startindex + 1).h
                End If
                Dim Theta0 As Double = (temperatures(startindex).theta - temperatures(startindex + 1).theta) / (temperatures(startindex).h - temperatures(startindex + 1).h)
                Dim a As Double = temperatures(startindex).theta - Theta0 * temperatures(startindex).h
                If Theta0 = 0 Then
                    Dim stratum As New Stratum_Temperature_const(hmin, hmax, pressure_profile, temperatures(startindex).theta)
                    strata_temperature.Add(stratum)
                Else
                    Dim stratum As New Stratum_Temperature_lin(hmin, hmax, pressure_profile, a, Theta0)
                    strata_temperature.Add(stratum)
                End If
                ' The end point is shared, so the next stratum starts at startindex+1; -1 stops
                ' the loop in Update_Temperatures.
                If startindex + 2 < temperatures.Count Then Return startindex + 1
                Return -1
            Case Else ' 3 or more elements left
                If temperatures(0).h < 2 * z0 Then
                    Throw New NotImplementedException
                Else
                    Dim hmin As Double
                    If startindex = 0 Then
                        hmin = 0
                    Else
                        hmin = temperatures(startindex).h
                    End If
                    ' The stratum type follows the stability of the first pair only; the run
                    ' length merely led to this branch, and at most three points are used.
                    Dim stability1 = GetStability(temperatures(startindex).theta, temperatures(startindex + 1).theta)
                    Select Case stability1
                        Case Stability.stable
                            Dim h0 As Double = temperatures(startindex).h
                            Dim h1 As Double = temperatures(startindex + 1).h
                            Dim h2 As Double = temperatures(startindex + 2).h
                            Dim theta0 As Double = temperatures(startindex).theta
                            Dim theta1 As Double = temperatures(startindex + 1).theta
                            Dim theta2 As Double = temperatures(startindex + 2).theta
                            Dim theta0_Inferred As Double
                            Dim A As Double
                            Dim B As Double

                            ' theta0_Inferred is the constant c of the curve c + α·h + β·ln h that
                            ' passes exactly through the three points, solved by Cramer's rule;
                            ' all heights must be positive for the logarithms.
                            theta0_Inferred = ((theta2 * h1 - theta1 * h2) * Math.Log(h0) + (-theta2 * h0 + theta0 * h2) * Math.Log(h1) + (theta1 * h0 - theta0 * h1) * Math.Log(h2)) / ((h1 - h2) * Math.Log(h0) + (-h0 + h2) * Math.Log(h1) + (h0 - h1) * Math.Log(h2))
                            ' From the same fit, A is a fixed positive multiple of β and B a fixed
                            ' positive multiple of β/α, so both being positive means theta rises
                            ' in both its linear and its log part.
                            A = 0.5405405405405406 * (theta1 * h0 - theta2 * h0 - theta0 * h1 + theta2 * h1 + theta0 * h2 - theta1 * h2) / ((-h1 + h2) * Math.Log(h0) + (h0 - h2) * Math.Log(h1) + (-h0 + h1) * Math.Log(h2))
                            B = -6.756756756756757 * (theta2 * (-h0 + h1) + theta1 * (h0 - h2) + theta0 * (-h1 + h2)) / ((theta1 - theta2) * Math.Log(h0) + (-theta0 + theta2) * Math.Log(h1) + (theta0 - theta1) * Math.Log(h2))
                            If A > 0 And B > 0 Then ' neue Schicht 
                                Dim hmax As Double
                                If startindex + 3 = temperatures.Count Then
                                    hmax = Double.PositiveInfinity
                                Else
                                    hmax = temperatures(startindex + 2).h
                                End If
                                Dim stratum As Stratum_Temperature_3783_8_stable
                                stratum = New Stratum_Temperature_3783_8_stable(hmin, hmax, pressure_profile, theta0_Inferred, A, B)
                                strata_temperature.Add(stratum)
                                If startindex + 3 < temperatures.Count Then Return startindex + 2
                                Return -1
                            Else
                                ' Otherwise this falls back to the two-point line of Case 2 and
                                ' advances by one point, so the third point is fitted again by the
                                ' next call.
                                Dim hmax As Double
                                If startindex + 2 = temperatures.Count Then
                                    hmax = Double.PositiveInfinity
                                Else
                                    hmax = temperatures(startindex + 1).h
                                End If

                                Dim gradient As Double = (temperatures(startindex).theta - temperatures(startindex + 1).theta) / (temperatures(startindex).h - temperatures(startindex + 1).h)
                                Dim offset As Double = temperatures(startindex).theta - gradient * temperatures(startindex).h
                                If gradient = 0 Then
                                    Dim stratum As New Stratum_Temperature_const(hmin, hmax, pressure_profile, temperatures(startindex).theta)
                                    strata_temperature.Add(stratum)
                                Else
                                    Dim stratum As New Stratum_Temperature_lin(hmin, hmax, pressure_profile, offset, gradient)
                                    strata_temperature.Add(stratum)
                                End If
                                If startindex + 2 < temperatures.Count Then Return startindex + 1
                                Return -1
                            End If
                        ' Equal theta at the first two points gives constant theta up to the
                        ' second point.
                        Case Stability.neutral
                            Dim hmax As Double
                            If startindex + 2 = temperatures.Count Then
                                hmax = Double.PositiveInfinity
                            Else
                                hmax = temperatures(startindex + 1).h
                            End If
                            Dim stratum As New Stratum_Temperature_const(hmin, hmax, pressure_profile, temperatures(startindex).theta)
                            strata_temperature.Add(stratum)
                            If startindex + 2 < temperatures.Count Then Return startindex + 1
                            Return -1
                        Case Else ' Stability.unstable

                            Dim hmax As Double
                            If startindex + 2 = temperatures.Count Then
                                hmax = Double.PositiveInfinity
                            Else
                                hmax = temperatures(startindex + 1).h
                            End If

                            Dim h0 As Double = temperatures(startindex).h
                            Dim h1 As Double = temperatures(startindex + 1).h
                            Dim theta0 As Double = temperatures(startindex).theta
                            Dim theta1 As Double = temperatures(startindex + 1).theta
                            ' theta0_Inferred is c and B a fixed multiple of k in the curve c +
                            ' k/√h through both points. Example: h0=4, theta0=300 and h1=16,
                            ' theta1=299 give c = 298 and k = 4, since 298 + 4/2 = 300 and 298 +
                            ' 4/4 = 299.
                            Dim theta0_Inferred As Double = (theta0 * Math.Sqrt(h0) - theta1 * Math.Sqrt(h1)) / (Math.Sqrt(h0) - Math.Sqrt(h1))
                            Dim B As Double = 0.8108108108108109 * (theta0 - theta1) / (1 / Math.Sqrt(h0) - 1 / Math.Sqrt(h1))


                            Dim stratum As New Stratum_Temperature_3783_8_unstable(hmin, hmax, pressure_profile, theta0_Inferred, B)
                            strata_temperature.Add(stratum)
                            If startindex + 2 < temperatures.Count Then Return startindex + 1
                            Return -1
                    End Select
                End If
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds strata_temperature in five steps: theta per point, stratum fitting, extrapolation
    ''' below 2·z0, blending of slope jumps, and removal of empty strata. Each step works on the
    ''' list the previous step produced, so their order matters.
    ''' </summary>
    Protected Sub Update_Temperatures()
        For Each point In temperatures
            ' Pressure is written onto the point before theta uses it; the points are changed in
            ' place.
            point.p = Me.pressure_vs_h(point.h)
            ' theta scales T by a fixed power of p0_dry_adiabatic over the local pressure, so a
            ' point at p = p0_dry_adiabatic keeps theta = T.
            point.theta = point.T * (p0_dry_adiabatic / point.p) ^ 0.2882029850746269
        Next

        strata_temperature = New List(Of Stratum_Temperature_base)
        Dim index As Integer = 0
        ' Do…Loop While runs at least once, so an empty list still gets its Case 0 stratum; a
        ' returned index of 1 or more continues and -1 ends the loop.
        Do
            index = GetNextTemperatureStratum(index)
        Loop While index > 0

        '*************** extrapolation to less than 2 z0 ********************'
        Dim type = strata_temperature(0).GetType
        ' Only the stable three-point or unstable fit is cut at 2·z0. Below that height a straight
        ' line takes over, with the same value and slope as the fit at 2·z0. Example: z0 = 0.1,
        ' Theta(0.2) = 290 and slope 0.01 give offset 290 − 0.2·0.01 = 289.998.
        If type Is GetType(Stratum_Temperature_3783_8_stable) Or type Is GetType(Stratum_Temperature_3783_8_unstable) Then
            strata_temperature(0).hmin = 2 * z0
            Dim dTheta_dh_2z0 As Double = strata_temperature(0).dTheta_dh(2 * z0)
            Dim Theta_2z0 As Double = strata_temperature(0).Theta(2 * z0)
            Dim newstratum As New Stratum_Temperature_lin(0, 2 * z0, pressure_profile, Theta_2z0 - 2 * z0 * dTheta_dh_2z0, dTheta_dh_2z0)
            strata_temperature.Insert(0, newstratum)
        End If

        '*************** Inspection ********************'
        Debug.Print("active_index " & index)

        ' Debug.Print output appears only in builds with DEBUG defined and does not affect the
        ' strata.
        Debug.Print("Strata")
        For Each stratum In strata_temperature
            Debug.Print(stratum.ToString)
        Next

        '*************** transitions between strata ********************'
        Dim i As Integer = 0
        ' Walks every inner boundary; Count is read again on each pass because blending strata are
        ' inserted into the list being walked.
        Do While i < strata_temperature.Count - 1
            Dim hx = strata_temperature(i).hmax
            Dim dTheta_dh_1 = strata_temperature(i).dTheta_dh(hx)
            Dim dTheta_dh_2 = strata_temperature(i + 1).dTheta_dh(hx)
            ' Only a slope jump above 1e-4 at hx gets a blend; smaller mismatches stay as they
            ' are.
            If Math.Abs(dTheta_dh_1 - dTheta_dh_2) > 0.0001 Then
                Debug.Print("h: " & hx & " dTheta/dh= " & dTheta_dh_1 & " <> " & dTheta_dh_2)
                Dim indexa As Integer = 0
                Dim indexb As Integer = Integer.MaxValue
                ' indexa ends as the last point more than 1e-6 below hx and indexb as the first
                ' point more than 1e-6 above it, so a point lying at hx itself is excluded.
                For index2 = 0 To temperatures.Count - 1
                    Dim h_ = temperatures(index2).h
                    If h_ + 0.000001 < hx And index2 > indexa Then indexa = index2
                    If h_ - 0.000001 > hx And index2 < indexb Then indexb = index2
                Next
                Debug.Print("indizes " & indexa & " , " & indexb)
                ' center is the height of the point just before indexb, normally the point at hx.
                ' The blend runs from 60 % of the way from the lower neighbour to center, up to
                ' the same share on the upper side. Example: points at 10, 50 and 100 with hx = 50
                ' give hA = 34 and hB = 70.
                Dim index3 As Integer = indexb - 1
                Dim center As Double = temperatures(index3).h
                Dim hA As Double = 0.4 * temperatures(indexa).h + 0.6 * center
                Dim hB As Double = 0.4 * temperatures(indexb).h + 0.6 * center
                strata_temperature(i).hmax = hA
                strata_temperature(i + 1).hmin = hB
                ' Both neighbours are trimmed to the blend's edges and handed to
                ' Stratum_Temperature_mix, which is inserted between them; the extra i += 1 skips
                ' the new stratum.
                Dim interpolation As New Stratum_Temperature_mix(hA, hB, pressure_profile, center, strata_temperature(i), strata_temperature(i + 1))
                strata_temperature.Insert(i + 1, interpolation)
                i += 1
            End If
            i += 1
        Loop

        '*************** delete empty strata ********************'
        Dim index4 As Integer = 0
        ' Removes strata whose hmax is not above hmin, NaN bounds included, for example after
        ' trimming moved one bound past the other; the last stratum is not checked. The index
        ' advances only when nothing was removed, since RemoveAt shifts the rest down.
        Do While index4 < strata_temperature.Count - 1
            Dim stratum = strata_temperature(index4)
            If Not (stratum.hmax > stratum.hmin) Then
                strata_temperature.RemoveAt(index4)
            Else
                index4 += 1
            End If
        Loop

        '*************** Inspection ********************'
        Debug.Print("Strata with interpolations")
        For Each stratum In strata_temperature
            Debug.Print(stratum.ToString)
        Next
    End Sub

    Protected Function WindspeedsInSameStabilityClassWithDecreesingGradient(ByVal startindex As Integer) As Integer
        ' return values: numner of elements remaining, if start_index is the first
        'return values: 
        ' 0 : no (element remaining)
        ' 1 : one wind speed element remaining
        ' 2 : two wind speed elements remaining
        If startindex >= windspeeds.Count Then Return 0
        If startindex + 1 = windspeeds.Count Then Return 1
        If startindex + 2 = windspeeds.Count Then Return 2
        ' With two or more points left the result is 2, so every wind stratum is fitted from
        ' exactly one pair.
        Return 2
    End Function

    ''' <summary>
    ''' Appends one wind stratum and returns the next start index or -1, like
    ''' GetNextTemperatureStratum. No points give zero wind everywhere, and one point gives a line
    ''' from the origin that reaches its measured v at its height. Later calls that reach these
    ''' cases throw.
    ''' </summary>
    Protected Function GetNextWindspeedStratum(ByVal startindex As Integer) As Integer
        Select Case WindspeedsInSameStabilityClassWithDecreesingGradient(startindex)
            Case 0
                If startindex = 0 Then
                    Dim stratum As New Stratum_Windspeed_const(0, Double.PositiveInfinity, 0)
                    strata_windspeed.Add(stratum)
                    Return -1
                Else
                    Throw ExceptionThrower.ForcedException("ungültige Schicht")
                End If
            Case 1
                If startindex = 0 Then
                    Dim stratum As New Stratum_Windspeed_lin(0, Double.PositiveInfinity, 0, windspeeds(startindex).v / windspeeds(startindex).h)
                    strata_windspeed.Add(stratum)
                    Return -1
                Else
                    Throw ExceptionThrower.ForcedException("ungültige Schicht")
                End If
            Case Else ' 2 or more elements left
                Dim hmin As Double
                If startindex = 0 Then
                    hmin = 0
                Else
                    hmin = windspeeds(startindex).h
                End If
                Dim hmax As Double
                If startindex + 2 = windspeeds.Count Then
                    hmax = Double.PositiveInfinity
                Else
                    hmax = windspeeds(startindex + 1).h
                End If

                Dim h0 As Double = windspeeds(startindex).h
                Dim h1 As Double = windspeeds(startindex + 1).h
                Dim v0 As Double = windspeeds(startindex).v
                Dim v1 As Double = windspeeds(startindex + 1).v
                Dim v0_plus As Double
                Dim scale As Double
                ' v0_plus and scale define v = v0_plus + scale·ln h through both points; heights
                ' must be positive and distinct. Example: h=10, v=3 and h=100, v=5 give scale =
                ' 2/ln 10 ≈ 0.869 and v0_plus = 1.
                v0_plus = -((-(v1 * Math.Log(h0)) + v0 * Math.Log(h1)) / (Math.Log(h0) - Math.Log(h1)))
                scale = -((-v0 + v1) / (Math.Log(h0) - Math.Log(h1)))

                Dim stratum As New Stratum_Windspeed_log(hmin, hmax, v0_plus, scale)
                strata_windspeed.Add(stratum)
                If startindex + 2 < windspeeds.Count Then Return startindex + 1
                Return -1
        End Select
    End Function

    ''' <summary>
    ''' Fits strata_windspeed pair by pair, then replaces the part of a lowest log stratum below a
    ''' join height hx with a line or power curve that starts at the ground.
    ''' </summary>
    Protected Sub Update_Windspeed()

        strata_windspeed = New List(Of Stratum_Windspeed_base)
        Dim index As Integer = 0
        Do
            index = GetNextWindspeedStratum(index)
        Loop While index > 0

        '*************** extrapolation to h=0 ********************'
        Dim type = strata_windspeed(0).GetType
        If type Is GetType(Stratum_Windspeed_log) Then
            Dim stratum As Stratum_Windspeed_log = strata_windspeed(0)
            Dim v0_local As Double = stratum.v0
            Dim scale As Double = stratum.scale
            ' For v0 + scale·ln h, hx = exp(1 − v0/scale) is where the line from the origin with
            ' slope scale/hx touches the curve, since both give v = scale there. It is used only
            ' below the lowest measured height.
            Dim hx As Double = Math.Exp((-v0_local + scale) / scale)
            If hx > 0 And hx < windspeeds(0).h Then
                strata_windspeed(0).hmin = hx
                Dim m As Double = scale / hx
                Dim newstratum As New Stratum_Windspeed_lin(0, hx, 0, m)
                strata_windspeed.Insert(0, newstratum)
            Else
                ' Otherwise the join is placed at the lowest measured height.
                hx = windspeeds(0).h
                Dim v As Double = stratum.v(hx)
                Dim dv_dh As Double = stratum.dv_dh(hx)
                If dv_dh > 0 Then
                    ' a and b satisfy a·hx^b = v and a·b·hx^(b−1) = dv_dh, so a power law a·h^b
                    ' would meet the log stratum at hx with equal value and slope; the logarithm
                    ' needs v > 0.
                    Dim a As Double = Math.Exp((v * Math.Log(v) - dv_dh * hx * Math.Log(hx)) / v)
                    Dim b As Double = dv_dh * hx / v
                    Dim newstratum As New Stratum_Windspeed_potential(0, hx, a, b)
                    strata_windspeed.Insert(0, newstratum)
                Else
                    ' Without a rising slope, a line from the origin that reaches v at hx is used;
                    ' it matches the value but not the slope.
                    Dim m As Double = v / hx
                    Dim newstratum As New Stratum_Windspeed_lin(0, hx, 0, m)
                    strata_windspeed.Insert(0, newstratum)
                End If
            End If
            ' In every branch the log stratum now begins at hx, just above the inserted one.
            stratum.hmin = hx
        End If

    End Sub

    ''' <summary>
    ''' Prepare_Lists runs first, then temperatures before wind speeds; neither builder reads the
    ''' other's strata.
    ''' </summary>
    Protected Overrides Sub Update()
        Prepare_Lists()
        Update_Temperatures()
        Update_Windspeed()
    End Sub

#Region "Cloning"
    ''' <summary>
    ''' Shadows the base DeepCopy so the result is typed as this class; the copy constructor does
    ''' the work.
    ''' </summary>
    Public Shadows Function DeepCopy() As Atmosphere_Stratified_Inferred_z0_set Implements Basics.IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Inferred_z0_set).DeepCopy
        Return New Atmosphere_Stratified_Inferred_z0_set(Me)
    End Function

    ''' <summary>
    ''' Checks the runtime type and forwards to the typed overload; Nothing or any other type
    ''' throws.
    ''' </summary>
    Public Overridable Sub DeepCopyInPlace(target As Object) Implements Basics.IDeepCloneAndDeepCopy.DeepCopyInPlace
        If target IsNot Nothing AndAlso TypeOf target Is Atmosphere_Stratified_Inferred_z0_set Then
            Me.DeepCopyInPlace(CType(target, Atmosphere_Stratified_Inferred_z0_set))
        Else
            Throw ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Copying is left to the base class; Nothing throws before anything is written.
    ''' </summary>
    Public Sub DeepCopyInPlace(target As Atmosphere_Stratified_Inferred_z0_set) Implements Basics.IDeepCloneAndDeepCopy(Of Atmosphere_Stratified_Inferred_z0_set).DeepCopyInPlace
        If target IsNot Nothing Then
            MyBase.DeepCopyInPlace(target)
        Else
            Throw ExceptionThrower.ForcedException(Nothing)
        End If
    End Sub
#End Region

#End Region

End Class
