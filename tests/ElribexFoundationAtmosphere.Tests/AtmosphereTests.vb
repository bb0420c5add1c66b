Imports Elribex.Foundation.Atmosphere
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Xunit

''' <summary>
''' Checks the atmosphere library against values worked out by hand. It covers the ICAO standard
''' atmosphere on both sides of 11 km, linear-logarithmic sound-speed and wind profiles, an
''' atmosphere fitted to measured wind and temperature points, Harmonoise stability and wind
''' classes, and the wind-rose and Beaufort helpers. Each method builds its own objects, so no state
''' passes between them. Inside a method the order matters: points are added before profiles are
''' read, and copies are made after the points they must carry.
''' </summary>
Public Class AtmosphereTests

    <Fact>
    Public Sub IcaoStandardAtmosphereBelowAndAbove11km()
        ' Troposphere: 0.0065 K/m lapse from 288.16 K.
        Assert.Equal(255.66, Atmosphere_Stratified_ICAO.Temperature(5000), 9)
        ' Pressure goes as (T/T0)^5.2561, and density uses an exponent one smaller, because
        ' density is pressure divided by temperature.
        Assert.Equal(101325 * (255.66 / 288.16) ^ 5.2561, Atmosphere_Stratified_ICAO.Pressure(5000), 6)
        Assert.Equal(1.225 * (255.66 / 288.16) ^ 4.2561, Atmosphere_Stratified_ICAO.Density(5000), 9)
        ' This is checked to one decimal only; 340.429·sqrt(255.66/288.16) ≈ 320.66 rounds to
        ' 320.7.
        Assert.Equal(320.7, Atmosphere_Stratified_ICAO.SoundVelocity(5000), 1)
        ' Stratosphere: constant temperature, pressure a tenth every 14602 m.
        Assert.Equal(216.66, Atmosphere_Stratified_ICAO.Temperature(20000), 9)
        ' 25602 m is 11000 + 14602, so the 22632 Pa at 11 km has fallen by exactly one factor of
        ' ten.
        Assert.Equal(22632.0 / 10, Atmosphere_Stratified_ICAO.Pressure(25602), 6)
        ' 2263.2 Pa / (287.05 · 216.66 K) ≈ 0.036391 kg/m³.
        Assert.Equal(0.036391, Atmosphere_Stratified_ICAO.Density(25602), 6)
        ' The two layers must meet at 11 km: across the 1 mm step, sound speed agrees to two
        ' decimals and pressure to the whole pascal.
        Assert.Equal(Atmosphere_Stratified_ICAO.SoundVelocity(10999.999), Atmosphere_Stratified_ICAO.SoundVelocity(11000), 2)
        Assert.Equal(Atmosphere_Stratified_ICAO.Pressure(10999.999), Atmosphere_Stratified_ICAO.Pressure(11000), 0)
        Assert.Equal(1.0, Atmosphere_Stratified_ICAO.Mach(340.429), 9)
    End Sub

    <Fact>
    Public Sub StratifiedProfilesAndSoundSpeedGradient()
        ' c(h) = 340 + 0.01 h + 2 ln(h / 0.5 + 1)
        Dim c As New LinLogCProfile(340, 0.5, 0.01, 2)
        Assert.Equal(340.0, c.val(0), 12)
        Assert.Equal(340 + 0.01 * 1.5 + 2 * Math.Log(4), c.val(1.5), 12)
        ' The slope is 0.01 + 2/(h + 0.5), so at h = 0 it is 0.01 + 4.
        Assert.Equal(4.01, c.dval_dh(0), 12)
        ' The array overload works element by element: 2/(0.5 + 0.5) and 2/(1.5 + 0.5).
        Assert.Equal(New Double() {0.01 + 2 / 1.0, 0.01 + 2 / 2.0}, c.dval_dh(New Double() {0.5, 1.5}))
        Dim wind As New LinLogWindSpeedProfile(1, 0, 1.5)
        Assert.Equal(1.5 * Math.Log(11), wind.val(10), 12)
        Assert.Equal(0.0, New ConstantWindSpeedProfile().val(25))
        Assert.Equal(0.0, New ConstantTemperatureProfile().dval_dh(25))
        Dim copy = c.DeepCopy()
        Assert.Equal(c.val(7), copy.val(7))
    End Sub

    <Fact>
    Public Sub AtmosphereInferredFromMeasuredPoints()
        Dim atm As New Atmosphere_Stratified_Inferred_z0_set(0.1)
        atm.Add_Windspeed_point(10, 5)
        atm.Add_Windspeed_point(50, 7)
        atm.Add_Temperature_point_in_C(2, 15)
        ' One point gives a neutral profile through it: constant theta, the dry-adiabatic lapse of T.
        Assert.Equal(15.0, atm.T_in_C(2), 6)
        ' The range −0.0100 to −0.0097 K/m brackets g/cp ≈ 0.0098 K/m, with some room for the
        ' constants used.
        Assert.InRange(atm.dT_dh(2), -0.0100, -0.0097)
        atm.Add_Temperature_point_in_C(100, 14)
        ' The fitted wind profile must pass exactly through both measured points and rise between
        ' them.
        Assert.Equal(5.0, atm.v(10), 6)
        Assert.Equal(7.0, atm.v(50), 6)
        Assert.True(atm.dv_dh(30) > 0)
        Assert.Equal(15.0, atm.T_in_C(2), 6)
        Assert.Equal(14.0, atm.T_in_C(100), 6)
        ' Two temperature points give one stratum: 1 K less over 98 m.
        Assert.Equal(-1 / 98, atm.dT_dh(50), 4)
        ' A copy keeps the points, strata, z0 and pressure profile, and takes further points on its own.
        Dim copy = atm.DeepCopy()
        Assert.Equal(14.0, copy.T_in_C(100), 6)
        copy.Add_Temperature_point_in_C(200, 13)
        Assert.Equal(13.0, copy.T_in_C(200), 6)
        Assert.Equal(5.0, copy.v(10), 6)
        ' The original still has a single stratum, so 150 m keeps −1/98 K/m; in the copy that
        ' height lies in the 100–200 m stratum with −1/100.
        Assert.Equal(-1 / 98, atm.dT_dh(150), 4)
        ' A pressure profile from 1000 hPa at 293.16 K starts at 1000 hPa, with slope -5.2561 * 0.0065 * p0 / T0.
        Dim p As New Atmosphere_Stratified_Profile_ICAO_pressure(0, 1000, 293.16)
        Assert.Equal(1000.0, p.val(0), 9)
        ' −0.03416465 is −5.2561·0.0065, the slope of p0·(1 − 0.0065·h/T0)^5.2561 at h = 0.
        Assert.Equal(-0.03416465 * 1000 / 293.16, p.dval_dh(0), 9)
    End Sub

    <Fact>
    Public Sub HarmonoiseClassesGiveSoundSpeedProfile()
        Dim atm As New Atmosphere_Stratified_Harmonoise(HarmonoiseStabilityClass.S5, HarmonoiseWindSpeedClass.W3, New PhysicalQuantityOfDouble_Orientation_readonly(0))
        ' Looking downwind: the wind component is +6 m/s.
        Dim downwind = CType(atm.Profile_in_2D(Math.PI), Atmosphere_Harmonoise_2D)
        ' At 0 rad the same wind blows against the line of sight, so the logarithmic factor
        ' changes sign.
        Dim upwind = CType(atm.Profile_in_2D(0), Atmosphere_Harmonoise_2D)
        Assert.Equal(340.429, downwind.c(0), 9)
        Assert.True(downwind.LogarithmicFactor > 0)
        Assert.True(upwind.LogarithmicFactor < 0)
        Assert.Equal(0.04, downwind.LinearFactor, 12)
        ' The log term is A·ln(h + 1), so the slope at 10 m is A/11 plus the linear factor 0.04.
        Assert.Equal(downwind.LogarithmicFactor / 11 + 0.04, downwind.dc_dh(10), 12)
        Assert.Equal(340.429 + downwind.LogarithmicFactor * Math.Log(11) + 0.4, downwind.c(10), 9)
        Assert.True(downwind.c(10) > upwind.c(10))
        Dim harmonoise = atm.HarmonoiseProfile_in_2D(Math.PI)
        Assert.Equal(0.04, harmonoise.EffectiveSoundSpeed_linear_factor, 12)
        Assert.Equal(downwind.LogarithmicFactor, harmonoise.EffectiveSoundSpeed_logarithmic_factor, 12)
        ' Refraction radius of a horizontal ray: c / (dc/dh).
        Assert.Equal(downwind.c(2) / downwind.dc_dh(2), downwind.DefaultRadius.Value, 9)
        ' Copying in place through the base type copies the classes.
        Dim target As New Atmosphere_Stratified_Harmonoise()
        DirectCast(atm, Atmosphere_Stratified_BaseType).DeepCopyInPlace(CObj(target))
        Assert.Equal(atm.StabilityClass.number, target.StabilityClass.number)
    End Sub

    <Fact>
    Public Sub HarmonoiseAndICAOAtmospheresClone()
        Dim atm As New Atmosphere_Stratified_Harmonoise(HarmonoiseStabilityClass.S2, HarmonoiseWindSpeedClass.W1, New PhysicalQuantityOfDouble_Orientation_readonly(0))
        Dim copy = DirectCast(atm.Clone(), Atmosphere_Stratified_Harmonoise)
        Assert.NotSame(atm, copy)
        Assert.Equal(atm.StabilityClass.number, copy.StabilityClass.number)
        Assert.Equal(atm.WindSpeedClass.number, copy.WindSpeedClass.number)
        Assert.IsType(Of Atmosphere_Stratified_Harmonoise)(DirectCast(atm, Atmosphere_Stratified_BaseType).DeepCopy())
        Assert.IsType(Of Atmosphere_Stratified_ICAO)(New Atmosphere_Stratified_ICAO().Clone())
    End Sub

    <Theory>
    <InlineData(0.2, 0)>
    <InlineData(5.5, 4)>
    <InlineData(10.79, 5)>
    <InlineData(40, 12)>
    Public Sub BeaufortClass(speed As Double, expected As Integer)
        ' The values sit near class edges: 5.5 m/s must already be class 4 and 10.79 m/s still
        ' class 5, while 40 m/s lies past the top and gives 12.
        Assert.Equal(expected, Wind.GetBeaufortClassFromWindspeed(speed))
    End Sub

    <Theory>
    <InlineData(44, 12, 30)>
    <InlineData(46, 12, 60)>
    <InlineData(350, 12, 0)>
    <InlineData(-90, 4, 270)>
    <InlineData(730, 8, 0)>
    Public Sub WindRoseSector(direction As Double, sectors As Integer, expected As Double)
        ' With 12 sectors each bin spans ±15° around a multiple of 30°, so 44 gives 30 and 46
        ' gives 60, and 350 wraps to 0; −90 with 4 sectors gives 270; 730 is 10° after two turns.
        Assert.Equal(expected, Wind.GetWindRoseClass(direction, sectors))
    End Sub

    <Fact>
    Public Sub WindStrengthRoseTakesSharesInEverySector()
        Dim rose As New WindStrengthRose(WindrosePartition.Parts12)
        Assert.True(rose.SetValue(Windrose12.N330, Beaufort.Beaufort3, 10))
        Assert.True(rose.SetValue(Windrose12.O90, Beaufort.Beaufort4, 20))
        ' Calms take the remainder: 100 − 10 − 20 = 70.
        Assert.Equal(70.0, rose.Calms, 9)
        Assert.True(rose.Valid)
    End Sub

    <Fact>
    Public Sub RejectsWrongUnitsAndClasses()
        Dim atm As New Atmosphere_Stratified_Inferred_z0_set(0.1)
        Assert.ThrowsAny(Of Exception)(Sub() atm.Add_Temperature_point(2, 15))
        Assert.ThrowsAny(Of Exception)(Sub() atm.Add_Temperature_point_in_C(2, 288))
        Assert.ThrowsAny(Of Exception)(Function() Harmonoise_StabilityClass_base.CreateInstance(6))
        Assert.ThrowsAny(Of Exception)(Function() Harmonoise_WindClass_base.CreateInstance(0))
        ' The V1 constructor refuses +5 m/s while the factory picks V1 for −12 m/s, so the class
        ' follows from the speed given.
        Assert.ThrowsAny(Of Exception)(Function() New Harmonoise_WindClass_V1(New PhysicalQuantityOfDouble_Velocity(5)))
        Assert.IsType(Of Harmonoise_WindClass_V1)(Harmonoise_WindClass_base.CreateInstance(New PhysicalQuantityOfDouble_Velocity(-12)))
    End Sub

End Class
