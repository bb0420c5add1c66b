Imports Elribex.Foundation.Atmosphere
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.Acoustics
Imports Elribex.Foundation.Numerics.VB
Imports Elribex.Foundation.Signals

Public Class Quataza

#Region "Spezifische Klassen"
    ''' <summary>
    ''' Holds a radius together with the levels that hold at a distance equal to that radius.
    ''' </summary>
    Private Class QuatazaEinzahlResult
        Public QuatazaRadius As Double
        Public EinzahlLevels As New Einzahl.Result
    End Class
    ' Ein Container Objekt zur Speicherung von LfromR-Approximationen

    Private Class TerzData
        ''' <summary>
        ''' FilterA, FilterB, FilterC and FilterD each read one of these columns.
        ''' </summary>
        Public A As Double
        Public B As Double
        Public C As Double
        Public D As Double
    End Class
#End Region

    ''' <summary>
    ''' The third-octave bands run from −1 to 43, which is 45 bands.
    ''' </summary>
    Private Const ThirdOctaveBandMin As Integer = -1
    Private Const ThirdOctaveBandMax As Integer = 43
    ''' <summary>
    ''' The octave bands run from 0 to 14, which is 15 bands.
    ''' </summary>
    Private Const OctaveBandMin As Integer = 0
    Private Const OctaveBandMax As Integer = 14
    Private Const c0_Quataza As Double = 340.0
    Private Const Rho0_Quataza As Double = 1.25

    ''' <summary>
    ''' This is the shared lookup table that CalcLevelsFromLevel fills on its first call.
    ''' </summary>
    Private Shared ReadOnly AllResults As New List(Of QuatazaEinzahlResult)
    ' Speicherung von QuatazaEinzahlResult Objekten die anschließend verwendet werden können um Schallpegel zu berechnen

    Protected Shared myAtmosphere As New Atmosphere_Stratified_ICAO

    ''' <summary>
    ''' <para>Berechnung von Schallpegeln anhand der in die Quataza-Theorie hinterlegten Schallereignisbelastung (Annahme eines Überdruck-Detonationsereignisses)</para>
    ''' <para>Input: Schallpegel (SEL,...) und zugehörige Distanz  --- Output: Schallpegel (SEL,...) für eine vorgegebene Distanz  </para>
    ''' </summary>
    ''' <typeparam name="Tf">Pegeltyp aus <see cref="LevelType"/></typeparam>
    ''' <param name="LevelIn">Vorliegender Schallpegelwert</param>
    ''' <param name="LeveltypeIn">Pegeltyp des vorliegenden Schallpegels aus <see cref="Leveltype"/></param>
    ''' <param name="DistanceIn">Distances zugehörig zu <paramref name="LevelIn"/></param>
    ''' <param name="WeightingOut">Frequenzbewertung des Ausgabesignals aus <see cref="FrequencyWeighting"/></param>
    ''' <param name="LeveltypeOut">Pegeltyp des berechneten Schallpegels aus <see cref="Leveltype"/></param>
    ''' <param name="DistanceOut">Distances zugehörig zu dem Ausgabesignal</param>
    ''' <returns>Rückgabewert ist der Schallpegel der zur eingegebenen Distanz gehört</returns>
    Public Shared Function CalcLevelFromLevel(Of Tf As {IFrequencyFilter, New})(ByVal LevelIn As Double,
                                                                                ByVal LeveltypeIn As TimeseriesToSingleValueOperator.Leveltype,
                                                                                ByVal DistanceIn As Double,
                                                                                ByVal WeightingOut As FrequencyFilter.FrequencyWeighting,
                                                                                ByVal LeveltypeOut As TimeseriesToSingleValueOperator.Leveltype,
                                                                                Optional ByVal DistanceOut As Double = 0,
                                                                                Optional ByVal AbsorptionConsiderFlag As Boolean = False,
                                                                                Optional ByVal AbsorptionPureToneFlag As Boolean = False) As Double

        ' The radius search at DistanceIn always runs without air absorption, because neither flag
        ' is passed on. AbsorptionConsiderFlag and AbsorptionPureToneFlag act only at DistanceOut.
        ' Tf is the weighting of LevelIn, and WeightingOut is the weighting of the result. The
        ' default DistanceOut of 0 lies inside every radius, so the level at the radius itself
        ' comes back.
        Dim ersteInput As QuatazaEinzahlResult = CalcLevelsFromLevel(Of Tf)(LevelIn, LeveltypeIn, DistanceIn)
        Select Case WeightingOut
            Case FrequencyFilter.FrequencyWeighting.Z ' Vergleichbare Fassung Excel-Tool
                Return GetLevel(Of Z_Filter)(ersteInput, LeveltypeOut, DistanceOut, AbsorptionConsiderFlag, AbsorptionPureToneFlag)
            Case FrequencyFilter.FrequencyWeighting.A
                Return GetLevel(Of A_Filter)(ersteInput, LeveltypeOut, DistanceOut, AbsorptionConsiderFlag, AbsorptionPureToneFlag)
            Case FrequencyFilter.FrequencyWeighting.C
                Return GetLevel(Of C_Filter)(ersteInput, LeveltypeOut, DistanceOut, AbsorptionConsiderFlag, AbsorptionPureToneFlag)
            ' B and any other weighting return 0.0.
            Case Else
                Return 0.0
        End Select

    End Function

    ''' <summary>
    ''' <para>Umrechnen von Schallpegeln (SEL,...) von einer Bezugsdistanz in alle 3 Frequenzbewertungen (Z, A, C)</para>
    ''' <para>Induziert durch die Schallereignisbelastung (Annahme eines Überdruck-Detonationsereignisses)</para>
    ''' </summary>
    ''' <param name="Level">vorliegender Schallpegelwert</param>
    ''' <param name="Leveltype">Pegeltyp des vorliegendnen Schallpegels aus <see cref="Leveltype"/></param>
    ''' <param name="Distance">Abstand zugehörig zu <paramref name="Level"/></param>
    ''' <param name="AbsorptionConsiderFlag">Dämpfungsberücksichtigung? Default-Wert False</param>
    ''' <param name="AbsorptionPureToneFlag">Pure Ton Quataza signaldämpfung?</param>
    ''' <typeparam name="Tf">Pegeltyp aus <see cref="LevelType"/></typeparam>
    ''' <returns>Rückgabewert sind die Schallpegel (SEL,...) <paramref name="Distance"/></returns>
    Private Shared Function CalcLevelsFromLevel(Of Tf As {IFrequencyFilter, New})(
        ByVal Level As Double,
        ByVal Leveltype As TimeseriesToSingleValueOperator.Leveltype,
        ByVal Distance As Double,
        Optional ByVal AbsorptionConsiderFlag As Boolean = False,
        Optional ByVal AbsorptionPureToneFlag As Boolean = False) As QuatazaEinzahlResult

        ' The table is filled only on the first call and then serves every later call, whatever Tf
        ' or level type is used.
        If AllResults.Count = 0 Then
            Dim EFlags As New Einzahl.CalcFlags
            EFlags.L_Do = True
            EFlags.A_Do = True
            EFlags.C_Do = True
            EFlags.Terzen_do = True
            EFlags.TerzMin = 0                          ' <= muss bei Band aus der Excel liegen
            EFlags.TerzMax = ThirdOctaveBandMax + 1     ' <= muss bei Band aus der Excel liegen
            EFlags.Differential_do = False
            EFlags.Integral_do = False

            EFlags.l.Fmax = True
            EFlags.l.Smax = True
            EFlags.l.Peak = True
            EFlags.l.x = True

            EFlags.a.Fmax = True
            EFlags.a.Smax = True
            EFlags.a.Peak = True
            EFlags.a.x = True

            EFlags.c.Fmax = True
            EFlags.c.Smax = True
            EFlags.c.Peak = True
            EFlags.c.x = True

            EFlags.Terzen.Fmax = True
            EFlags.Terzen.Smax = True
            EFlags.Terzen.Peak = True
            EFlags.Terzen.x = True

            For i As Integer = 0 To 100
                Dim tableEntry As New QuatazaEinzahlResult
                ' The radii are 2^((i-50)/10) m, from 2^-5 = 0.03125 m to 2^5 = 32 m, with ten
                ' entries per doubling.
                tableEntry.QuatazaRadius = 2 ^ ((i - 50) / 10)
                tableEntry.EinzahlLevels = CalcLevelsFromQuatazaRadiusEinzahl(tableEntry.QuatazaRadius, EFlags, 16384)

                AllResults.Add(tableEntry)
            Next
        End If

        ' Ergebnisse Berechnen:

        Dim QuatazaBand As Integer = -1

        Dim FirstLevelDistance As Double = 0.0
        Dim SecondLevelDistance As Double = 0.0

        ' Berechnung des Einzahlwerts am Aufpunkt      
        Do
            ' The loop walks the table from the smallest radius up and stops at the first entry
            ' whose level at Distance reaches Level. This relies on the level rising with the
            ' table index. FirstLevelDistance holds the level of the previous entry and
            ' SecondLevelDistance the level of the current one.
            FirstLevelDistance = SecondLevelDistance
            QuatazaBand += 1

            If QuatazaBand > AllResults.Count - 1 Then
                Exit Do
            End If

            SecondLevelDistance = GetLevel(Of Tf)(AllResults(QuatazaBand),
                                                  Leveltype,
                                                  Distance,
                                                  AbsorptionConsiderFlag,
                                                  AbsorptionPureToneFlag)
        Loop Until SecondLevelDistance >= Level

        ' Unter-- / Überschreitungsfälle erkennen / mit besten Block berechnen

        ' Unterschreitungsfall: Bester Schätzwert ergibt aus dem größten Wert
        If QuatazaBand > AllResults.Count - 1 Then
            ' No table entry reached Level, so QuatazaBand is 101 and the largest radius is used.
            ' This returns the shared table object itself, not a new one, so changing it would
            ' change every later result.
            Return AllResults(100)
        End If

        ' Überschreitungsfall: Bester Schätzwert ergibt aus letztem Blöckchen
        If QuatazaBand = 0 Then
            ' The first entry is already at or above Level. As above, the shared table object
            ' itself is returned.
            Return AllResults(0)
        End If

        ' Relation berechnen
        Dim Rel As Double = (Level - FirstLevelDistance) / (SecondLevelDistance - FirstLevelDistance)

        ' QuatazaRadius und Einzahlabstand-Approximation bereitstellen:
        Dim erg As New QuatazaEinzahlResult
        ' Rel lies in (0,1]. Example: neighbours at 98 and 102 dB with Level 100 give Rel 0.5. The
        ' radius is interpolated linearly even though the table steps geometrically: 1.0 m and
        ' 1.0718 m with Rel 0.5 give 1.0359 m.
        erg.QuatazaRadius = AllResults(QuatazaBand - 1).QuatazaRadius +
            Rel * (AllResults(QuatazaBand).QuatazaRadius - AllResults(QuatazaBand - 1).QuatazaRadius)

        CalcApproximation(erg.EinzahlLevels.l,
                          AllResults(QuatazaBand - 1).EinzahlLevels.l,
                          AllResults(QuatazaBand).EinzahlLevels.l, Rel)
        CalcApproximation(erg.EinzahlLevels.a,
                          AllResults(QuatazaBand - 1).EinzahlLevels.a,
                          AllResults(QuatazaBand).EinzahlLevels.a, Rel)
        CalcApproximation(erg.EinzahlLevels.c,
                          AllResults(QuatazaBand - 1).EinzahlLevels.c,
                          AllResults(QuatazaBand).EinzahlLevels.c, Rel)

        ' This covers 45 entries. Index i is band i−1, running from −1 to 43, the same mapping
        ' GetLevel uses.
        For i As Integer = 0 To ((ThirdOctaveBandMax + 1) - ThirdOctaveBandMin) - 1
            ' Terzapproximation durchführen und bereitstellen
            CalcApproximation(erg.EinzahlLevels.Terzen(i),
                              AllResults(QuatazaBand - 1).EinzahlLevels.Terzen(i),
                              AllResults(QuatazaBand).EinzahlLevels.Terzen(i), Rel)
        Next i
        Return erg

    End Function

    Private Shared Function GetLevel(Of Tf As {IFrequencyFilter, New})(Result As QuatazaEinzahlResult,
                                                                       ByVal Leveltype As TimeseriesToSingleValueOperator.Leveltype,
                                                                       ByVal Abstand As Double,
                                                                       Optional ByVal AbsorptionConsiderFlag As Boolean = False,
                                                                       Optional ByVal AbsorptionPureToneFlag As Boolean = False) As Double

        Dim ThisEinzahlValue As Einzahl.ResultLevels(Of Tf) = Nothing

        ' Only Z_Filter, A_Filter and C_Filter are mapped, and any other Tf leaves
        ' ThisEinzahlValue as Nothing. Each case must pair its filter with the matching field l, a
        ' or c.
        Select Case GetType(Tf)
            Case GetType(Z_Filter)
                ThisEinzahlValue = CTypeDynamic(Of Einzahl.ResultLevels(Of Tf))(Result.EinzahlLevels.l)
            Case GetType(A_Filter)
                ThisEinzahlValue = CTypeDynamic(Of Einzahl.ResultLevels(Of Tf))(Result.EinzahlLevels.a)
            Case GetType(C_Filter)
                ThisEinzahlValue = CTypeDynamic(Of Einzahl.ResultLevels(Of Tf))(Result.EinzahlLevels.c)
        End Select

        ' Einzahlschallpegelmax ermitteln:
        Dim ThisEinzahlValueMax As Double = 0.0
        ' Level types other than these four leave ThisEinzahlValueMax at 0.
        Select Case Leveltype
            Case TimeseriesToSingleValueOperator.Leveltype.X  ' SEL
                ThisEinzahlValueMax = ThisEinzahlValue.SEL
            Case TimeseriesToSingleValueOperator.Leveltype.Fmax  ' Fmax
                ThisEinzahlValueMax = ThisEinzahlValue.Fmax
            Case TimeseriesToSingleValueOperator.Leveltype.Smax  ' Smax
                ThisEinzahlValueMax = ThisEinzahlValue.Smax
            Case TimeseriesToSingleValueOperator.Leveltype.Peak  ' Peak
                ThisEinzahlValueMax = ThisEinzahlValue.Peak
        End Select

        ' Geometrische Dämpfung bei Abstandsdifferenz transzendenter Abstand bzgl. des Abstand bei Anpassung anpassen
        Dim geometricDiminution As Double = 0.0
        ' The stored levels count as measured at the radius itself, and spreading from there is
        ' 20·log10(R/d). Example: R = 2 m and d = 200 m give −40 dB. Inside the radius there is no
        ' reduction.
        If Abstand > Result.QuatazaRadius Then
            geometricDiminution = 20 * Math.Log10(Result.QuatazaRadius / Abstand)
        End If

        ' Terzenwerte addieren:
        Dim TerzEnergieSumme As Double = Double.NegativeInfinity
        Dim TerzEnergieSummeAbsorption As Double = Double.NegativeInfinity
        Dim TerzEnergieSummeMax As Double = Double.NegativeInfinity
        Dim TerzEnergieSummeAbsorptionMax As Double = 0.0


        ' Terzenwerte addieren: für Verhinderung des numerischen Überlaufs einzeln
        For thirdOctaveBand As Integer = 0 To ThirdOctaveBandMax - ThirdOctaveBandMin
            ' BandStart runs from −1 to 43 and is the band number for Terzen index
            ' thirdOctaveBand.
            Dim BandStart As Integer = ThirdOctaveBandMin + thirdOctaveBand

            Dim absorptioncorrection As Double = 0.0
            ' Absorption acts only over the path beyond the radius. Example: d = 500 m and R = 2 m
            ' give 498 m times the coefficient.
            If Abstand > Result.QuatazaRadius Then
                If AbsorptionConsiderFlag = True Then
                    Dim Frequency As Double = ThirdOctaveSpectrum.GetMiddleFrequency(BandStart)
                    If AbsorptionPureToneFlag = True Then
                        absorptioncorrection = -(Abstand - Result.QuatazaRadius) * Acoustics.GetAtmosphericAbsorptionCoefficientPureTone(Frequency, myAtmosphere.DefaultPressure.Value, myAtmosphere.DefaultHumidity.Value, myAtmosphere.DefaultTemperature.Value, Acoustics.NormativeReference.ISO9613)
                    Else
                        absorptioncorrection = -(Abstand - Result.QuatazaRadius) * Acoustics.GetAtmosphericAbsorptionCoefficientThirdOctave(Frequency, myAtmosphere.DefaultPressure.Value, myAtmosphere.DefaultHumidity.Value, myAtmosphere.DefaultTemperature.Value, Acoustics.NormativeReference.ISO9613)
                    End If
                End If

            End If

            ' Frequenzbewertungskorrektur Initialisierung -> später gewähltes Tf erfolgt ein Auslesen
            Dim FrequencyFilter As Double = 0.0
            Select Case GetType(Tf)
                Case GetType(Z_Filter)
                    FrequencyFilter = 0.0
                Case GetType(A_Filter)
                    FrequencyFilter = Quataza.FilterA(BandStart)
                Case GetType(C_Filter)
                    FrequencyFilter = Quataza.FilterC(BandStart)
            End Select

            ' Energie Addition / Pegel Addition:
            Select Case Leveltype
                Case TimeseriesToSingleValueOperator.Leveltype.X  ' SEL
                    ' Both sums carry the same spreading and weighting, so their difference is
                    ' only the absorption as seen through the weighted spectrum. With absorption
                    ' off the two sums are equal and the difference is 0.
                    TerzEnergieSumme = Levels.LplusLEnergie(TerzEnergieSumme,
                                                            Result.EinzahlLevels.Terzen(thirdOctaveBand).SEL + geometricDiminution + FrequencyFilter)
                    TerzEnergieSummeAbsorption = Levels.LplusLEnergie(TerzEnergieSummeAbsorption,
                                                                      Result.EinzahlLevels.Terzen(thirdOctaveBand).SEL + geometricDiminution + FrequencyFilter + absorptioncorrection)
                Case TimeseriesToSingleValueOperator.Leveltype.Fmax  ' Fmax
                    TerzEnergieSumme = Levels.LplusLEnergie(TerzEnergieSumme,
                                                            Result.EinzahlLevels.Terzen(thirdOctaveBand).Fmax + geometricDiminution + FrequencyFilter)
                    TerzEnergieSummeAbsorption = Levels.LplusLEnergie(TerzEnergieSummeAbsorption,
                                                                      Result.EinzahlLevels.Terzen(thirdOctaveBand).Fmax + geometricDiminution + FrequencyFilter + absorptioncorrection)
                Case TimeseriesToSingleValueOperator.Leveltype.Smax  ' Smax
                    TerzEnergieSumme = Levels.LplusLEnergie(TerzEnergieSumme,
                                                            Result.EinzahlLevels.Terzen(thirdOctaveBand).Smax + geometricDiminution + FrequencyFilter)
                    TerzEnergieSummeAbsorption = Levels.LplusLEnergie(TerzEnergieSummeAbsorption,
                                                                      Result.EinzahlLevels.Terzen(thirdOctaveBand).Smax + geometricDiminution + FrequencyFilter + absorptioncorrection)
                Case Else  ' Peak und übrige Pegeltypen
                    ' Peak and any other type add no band energies. Instead this picks the band
                    ' whose SEL value, not its Peak value, is highest after weighting, spreading
                    ' and absorption, and keeps only that band's absorption. The strict comparison
                    ' keeps the lower band on ties.
                    If TerzEnergieSummeMax < Result.EinzahlLevels.Terzen(thirdOctaveBand).SEL + FrequencyFilter +
                        geometricDiminution + absorptioncorrection Then
                        TerzEnergieSummeMax = Result.EinzahlLevels.Terzen(thirdOctaveBand).SEL + FrequencyFilter +
                            geometricDiminution + absorptioncorrection
                        TerzEnergieSummeAbsorptionMax = absorptioncorrection
                    End If
            End Select
        Next

        Dim Energiebaender As Double = 0.0
        ' TerzEnergieSummeMax stays −∞ only on the SEL, Fmax and Smax paths, which selects the sum
        ' difference. Example return: 120 dB broadband, −40 dB spreading and a −3 dB absorption
        ' delta give 77 dB.
        If Double.IsNegativeInfinity(TerzEnergieSummeMax) Then
            Energiebaender = TerzEnergieSummeAbsorption - TerzEnergieSumme
        Else
            Energiebaender = TerzEnergieSummeAbsorptionMax
        End If

        ' Werte zurückgeben
        Return ThisEinzahlValueMax + geometricDiminution + Energiebaender
    End Function

    ''' <summary>
    ''' This interpolates six fields linearly: Rel 0 gives eLast and Rel 1 gives eNext. No other
    ''' field of e is touched.
    ''' </summary>
    Private Shared Sub CalcApproximation(Of Tf As {IFrequencyFilter, New})(ByVal e As Einzahl.ResultLevels(Of Tf), ByVal eLast As Einzahl.ResultLevels(Of Tf), ByVal eNext As Einzahl.ResultLevels(Of Tf), ByVal Rel As Double)
        e.Fmax = eLast.Fmax + Rel * (eNext.Fmax - eLast.Fmax)
        e.Smax = eLast.Smax + Rel * (eNext.Smax - eLast.Smax)
        e.Peak = eLast.Peak + Rel * (eNext.Peak - eLast.Peak)
        e.SEL = eLast.SEL + Rel * (eNext.SEL - eLast.SEL)
        e.PeakMinus = eLast.PeakMinus + Rel * (eNext.PeakMinus - eLast.PeakMinus)
        e.PeakPlus = eLast.PeakPlus + Rel * (eNext.PeakPlus - eLast.PeakPlus)
    End Sub


    ''' <summary>
    ''' A QuatazaRadius of zero, below zero, or NaN skips all work and returns a freshly created
    ''' Result.
    ''' </summary>
    Public Shared Function CalcLevelsFromQuatazaRadiusEinzahl(ByVal QuatazaRadius As Double, ByVal CalcFlags As Einzahl.CalcFlags, Optional ByVal WerteAnzahl As Integer = 16384) As Einzahl.Result
        Dim erg As New Einzahl.Result
        If QuatazaRadius > 0 Then


            Dim WerteAnzahlm As Integer = WerteAnzahl
            Dim Dauer As Double = QuatazaRadius / 5.0

            ' Example: R = 1 m and N = 16384 give Dauer = 0.2 s and dt ≈ 1.22e-5 s.
            Dim dt As Double = Dauer / WerteAnzahlm
            ' With N = 16384 this lower clamp applies below R = 0.08192 m, so the smallest table
            ' radii all share dt = 1e-6 s.
            If dt < 0.000001 Then dt = 1 / 1000000
            ' This upper clamp applies once Dauer exceeds 10 s, i.e. above R = 50 m, and caps the
            ' window at 10 s.
            If dt > 1 / WerteAnzahlm * 10 Then dt = 1 / WerteAnzahlm * 10

            ' Daten abfragen:
            Dim y() As Single = GetQuatazaSignal(QuatazaRadius, dt, WerteAnzahlm)

            ' Umsortieren nach unten (Lautstärkenachse):
            Dim Shift As Integer = 3 * WerteAnzahlm \ 4 ' Shift entspricht Minima bei t=-0.25*Anzahl: dieser Wert sinnvollerweise kleiner 0
            Dim yShift(0 To WerteAnzahlm - 1) As Single
            For i As Integer = 0 To WerteAnzahlm - 1
                ' The rotation moves sample 0 of y to index N/4, which is 4096 for N = 16384. The
                ' last quarter of y comes first.
                yShift(i) = y(((i + Shift) Mod WerteAnzahlm))
            Next i

            ' Einzahlwerte
            erg = Einzahl.CalcEinzahlLevels(yShift, dt, CalcFlags)
        End If
        Return erg
    End Function

    Public Shared Function GetQuatazaSignal(Radius As Double, dt As Double, WerteAnzahl As Integer) As Single()
        Dim a(0 To WerteAnzahl - 1) As CartesianClass
        For nn As Integer = 0 To WerteAnzahl - 1
            a(nn) = New CartesianClass(0, 0)
        Next nn

        ' Bin nn lies at nn/(N·dt) Hz; with dt = 1e-5 s and N = 16384 the spacing is about 6.1 Hz.
        ' Bin 0 and the bins from N/2 up stay zero. As a result, frequency 0 never reaches
        ' GetQuatazaAVonFrequenzComplex, where c0/w would divide by zero.
        For nn As Integer = 1 To WerteAnzahl \ 2 - 1
            Dim Frequenz As Double = nn / dt / WerteAnzahl
            a(nn) = GetQuatazaAVonFrequenzComplex(Radius, Frequenz)

            ' Konvention: Zeigezeit:
            a(nn).Imag = -a(nn).Imag
        Next nn

        ' Fouriertransformation in die Zeitwelt:
        Dim t(0 To WerteAnzahl - 1) As Double
        CartesianClass.FourierInvers(t, a, WerteAnzahl)
        ' Skalierung equals the bin spacing 1/(N·dt). The 14400 factor below also appears,
        ' squared, in GetSpectralEnergy.
        Dim Skalierung As Double = 1 / dt / WerteAnzahl

        Dim retVal As Single() = New Single(0 To WerteAnzahl - 1) {}
        For nn As Integer = 0 To WerteAnzahl - 1
            retVal(nn) = CSng(t(nn) * 2 * 14400 * Skalierung)
        Next nn
        Return retVal
    End Function

    ' Vernünftige Frequenz- und Amplitudenauflösung: 
    ' Returned: Amplitude[Pa*s] oder Intensität[W/m^2/s] oder Energiedichte[J/m^2/s]
    Private Shared Function GetQuatazaAVonFrequenzComplex(Radius As Double, Frequenz As Double) As CartesianClass
        ' The speed of sound here comes from the atmosphere temperature, not from c0_Quataza. The
        ' time signal and the spectral energy functions can therefore use different speeds.
        Dim c0 As Double = Acoustics.SchallgeschwindigkeitLuftIso1996_2(myAtmosphere.DefaultTemperature.Value)

        Dim w As Double = 2 * Math.PI * Frequenz
        Dim Term1 As Double = 3 * c0 / Radius

        ' Term2 grows as the frequency falls, so sigma rises without bound toward 0 Hz. Example: R
        ' = 1 m, c0 ≈ 340 m/s and f = 1 kHz give ω ≈ 6283, Term2 ≈ 1.0015 and sigma ≈ 1021.5.
        Dim Term2 As Double = Math.Sqrt(1 + Math.Pow(c0 / w / Radius, 2))

        Dim sigma As Double = (Term1 * Term2)

        ' Re + i·Im equals 1/(√2·(sigma − iω)). After the sign flip in GetQuatazaSignal it becomes
        ' 1/(√2·(sigma + iω)).
        Dim Re As Double = sigma / (sigma ^ 2 + w ^ 2) / Math.Sqrt(2)
        Dim Im As Double = w / (sigma ^ 2 + w ^ 2) / Math.Sqrt(2)
        Return New CartesianClass(Re, Im)
    End Function

#Region "Methoden für Filterung"

    ''' <summary>
    ''' A band outside −1..43 matches no Case, so all four columns stay 0, and FilterA to FilterD
    ''' then return 0 dB.
    ''' </summary>
    Private Shared Function GetThirdOctaveFilterData(thirdOctaveBand As Integer) As TerzData
        Dim thirdOctaveFilterData As New TerzData
        With thirdOctaveFilterData
            Select Case thirdOctaveBand
                Case -1
                    .A = -156.6
                    .B = -102.4
                    .C = -56.5
                    .D = -48.6
                Case 0
                    .A = -148.6
                    .B = -96.4
                    .C = -52.5
                    .D = -46.6
                Case 1
                    .A = -140.6
                    .B = -90.4
                    .C = -48.5
                    .D = -44.6
                Case 2
                    .A = -132.6
                    .B = -84.4
                    .C = -44.6
                    .D = -42.6
                Case 3
                    .A = -124.6
                    .B = -78.5
                    .C = -40.6
                    .D = -40.6
                Case 4
                    .A = -116.7
                    .B = -72.5
                    .C = -36.6
                    .D = -38.6
                Case 5
                    .A = -108.8
                    .B = -66.6
                    .C = -32.7
                    .D = -36.6
                Case 6
                    .A = -100.9
                    .B = -60.7
                    .C = -28.8
                    .D = -34.6
                Case 7
                    .A = -93.1
                    .B = -54.9
                    .C = -25.0
                    .D = -32.6
                Case 8
                    .A = -85.4
                    .B = -49.2
                    .C = -21.3
                    .D = -30.6
                Case 9
                    .A = -77.8
                    .B = -43.6
                    .C = -17.7
                    .D = -28.6
                Case 10
                    .A = -70.4
                    .B = -38.2
                    .C = -14.3
                    .D = -26.6
                Case 11
                    .A = -63.4
                    .B = -33.2
                    .C = -11.3
                    .D = -24.6
                Case 12
                    .A = -56.7
                    .B = -28.4
                    .C = -8.5
                    .D = -22.6
                Case 13
                    .A = -50.5
                    .B = -24.2
                    .C = -6.2
                    .D = -20.6
                Case 14
                    .A = -44.7
                    .B = -20.4
                    .C = -4.4
                    .D = -18.7
                Case 15
                    .A = -39.4
                    .B = -17.1
                    .C = -3.0
                    .D = -16.7
                Case 16
                    .A = -34.6
                    .B = -14.2
                    .C = -2.0
                    .D = -14.7
                Case 17
                    .A = -30.2
                    .B = -11.6
                    .C = -1.3
                    .D = -12.8
                Case 18
                    .A = -26.2
                    .B = -9.3
                    .C = -0.8
                    .D = -10.9
                Case 19
                    .A = -22.5
                    .B = -7.4
                    .C = -0.5
                    .D = -9.0
                Case 20
                    .A = -19.1
                    .B = -5.6
                    .C = -0.3
                    .D = -7.2
                Case 21
                    .A = -16.1
                    .B = -4.2
                    .C = -0.2
                    .D = -5.5
                Case 22
                    .A = -13.4
                    .B = -3.0
                    .C = -0.1
                    .D = -4.0
                Case 23
                    .A = -10.9
                    .B = -2.0
                    .C = 0.0
                    .D = -2.6
                Case 24
                    .A = -8.6
                    .B = -1.3
                    .C = 0.0
                    .D = -1.6
                Case 25
                    .A = -6.6
                    .B = -0.8
                    .C = 0.0
                    .D = -0.8
                Case 26
                    .A = -4.8
                    .B = -0.5
                    .C = 0.0
                    .D = -0.4
                Case 27
                    .A = -3.2
                    .B = -0.3
                    .C = 0.0
                    .D = -0.3
                Case 28
                    .A = -1.9
                    .B = -0.1
                    .C = 0.0
                    .D = -0.5
                Case 29
                    .A = -0.8
                    .B = 0
                    .C = 0.0
                    .D = -0.6
                Case 30
                    .A = 0.0
                    .B = 0.0
                    .C = 0.0
                    .D = 0.0
                Case 31
                    .A = 0.6
                    .B = 0.0
                    .C = 0.0
                    .D = 2.0
                Case 32
                    .A = 1.0
                    .B = 0.0
                    .C = -0.1
                    .D = 4.9
                Case 33
                    .A = 1.2
                    .B = -0.1
                    .C = -0.2
                    .D = 7.9
                Case 34
                    .A = 1.3
                    .B = -0.2
                    .C = -0.3
                    .D = 10.4
                Case 35
                    .A = 1.2
                    .B = -0.4
                    .C = -0.5
                    .D = 11.6
                Case 36
                    .A = 1.0
                    .B = -0.7
                    .C = -0.8
                    .D = 11.1
                Case 37
                    .A = 0.5
                    .B = -1.2
                    .C = -1.3
                    .D = 9.6
                Case 38
                    .A = -0.1
                    .B = -1.9
                    .C = -2.0
                    .D = 7.6
                Case 39
                    .A = -1.1
                    .B = -2.9
                    .C = -3.0
                    .D = 5.5
                Case 40
                    .A = -2.5
                    .B = -4.3
                    .C = -4.4
                    .D = 3.4
                Case 41
                    .A = -4.3
                    .B = -6.1
                    .C = -6.2
                    .D = 1.4
                Case 42
                    .A = -6.6
                    .B = -8.4
                    .C = -8.5
                    .D = -0.7
                Case 43
                    .A = -9.3
                    .B = -11.1
                    .C = -11.2
                    .D = -2.7
            End Select

        End With
        Return thirdOctaveFilterData
    End Function

    ''' <summary>
    ''' <para>Distanzierte Quataza-Theorie: Bewertungsfilter-Pegelkorrektur (A-Bewertung) in dB</para>
    ''' </summary>
    ''' <param name="bandThirdOctave"> Terzbandnummerierung von -1 bis 43 </param>
    ''' <returns>Frequenzbewertung in dB</returns>
    Public Shared Function FilterA(ByVal bandThirdOctave As Integer) As Double
        Return Quataza.GetThirdOctaveFilterData(bandThirdOctave).A
    End Function

    ''' <summary>
    ''' <para>Distanzierte Quataza-Theorie: Bewertungsfilter-Pegelkorrektur (B-Bewertung) in dB</para>
    ''' </summary>
    ''' <param name="bandThirdOctave"> Terzbandnummerierung von -1 bis 43 </param>
    ''' <returns>Frequenzbewertung in dB</returns>
    Public Shared Function FilterB(ByVal bandThirdOctave As Integer) As Double
        Return Quataza.GetThirdOctaveFilterData(bandThirdOctave).B
    End Function

    ''' <summary>
    ''' <para>Distanzierte Quataza-Theorie: Bewertungsfilter-Pegelkorrektur (C-Bewertung) in dB</para>
    ''' </summary>
    ''' <param name="bandThirdOctave"> Terzbandnummerierung von -1 bis 43 </param>
    ''' <returns>Frequenzbewertung in dB</returns>
    Public Shared Function FilterC(ByVal bandThirdOctave As Integer) As Double
        Return Quataza.GetThirdOctaveFilterData(bandThirdOctave).C
    End Function

    ''' <summary>
    ''' <para>Distanzierte Quataza-Theorie: Bewertungsfilter-Pegelkorrektur (D-Bewertung) in dB</para>
    ''' </summary>
    ''' <param name="bandThirdOctave"> Terzbandnummerierung von -1 bis 43 </param>
    ''' <returns>Frequenzbewertung in dB</returns>
    Public Shared Function FilterD(ByVal bandThirdOctave As Integer) As Double
        Return Quataza.GetThirdOctaveFilterData(bandThirdOctave).D
    End Function

#End Region

    ''' <summary>
    ''' <para>Bestimmt die Frequenz, die das Maximum des Schallleistungsterzspektrums angibt.</para>
    ''' <para>ACHTUNG: ANNAHME EINES DETONATIONSEREIGNISSES</para>
    ''' </summary>
    ''' <param name="quatazaRadius">Radius der Kugelwelle</param>
    Public Shared Function GetQuatazaThirdOctaveFrequency(quatazaRadius As Double) As Double
        ' This always uses the default density and speed, not the atmosphere.
        Dim spectrum As ThirdOctaveSpectrum = Quataza.GetBlastThirdOctaveSpectrum(quatazaRadius, ThirdOctaveBandMin, ThirdOctaveBandMax, Rho0_Quataza, c0_Quataza)

        Dim SEL As Double = Double.NegativeInfinity
        Dim posSEL As Integer = ThirdOctaveBandMin - 1

        For i As Integer = ThirdOctaveBandMin To ThirdOctaveBandMax
            If SEL < spectrum.Val(i) Then
                SEL = spectrum.Val(i)
                posSEL = i
            End If
        Next

        ' If no band rises above −∞, for example with a radius of 0 or less, posSEL stays below
        ' the range and 0 is returned. Ties keep the lower band.
        If posSEL < ThirdOctaveBandMin Then Return 0

        Return ThirdOctaveSpectrum.GetMiddleFrequency(posSEL)
    End Function

    Public Shared Function GetSpectralEnergy(radius As Double,
                                             Optional frequencyStart As Double = 0.0,
                                             Optional frequencyEnd As Double = 0.0,
                                             Optional density As Double = Rho0_Quataza,
                                             Optional soundVelocity As Double = c0_Quataza) As Double

        Dim result As Double = 0.0
        ' A radius of zero, below zero, or NaN gives 0.
        If Not (radius > 0) Then Return 0

        Dim z As Double = density * soundVelocity

        ' ohne Grenzen
        If frequencyStart <= 0 And frequencyEnd <= 0 Then
            ' Energy grows with the cube of the radius. Example with the default constants: R = 1
            ' m gives about 2328 before the halving below and 1164 after it, and R = 2 m gives
            ' 9312.
            result = (14400 ^ 2) / z * (4 * Math.PI * (radius ^ 2)) * (radius / soundVelocity) /
                     (2 * Math.Sqrt(15))
        Else
            ' Only when both bounds are 0 or less is the full range used; a single bound at 0 or
            ' below is still treated as a frequency. The integrand is 0 at 0 Hz and approaches
            ' about 0.4056 at high frequencies. That value divided by π is about 0.1291, which
            ' equals 1/(2√15), so integrating from 0 up to a very high bound converges on the
            ' full-range result.
            result = (14400 ^ 2) / z * (4 * Math.PI * (radius ^ 2)) * (radius / soundVelocity) / Math.PI *
                     (GetBlastSpectralEnergyIntegrand(radius, frequencyEnd, soundVelocity) -
                      GetBlastSpectralEnergyIntegrand(radius, frequencyStart, soundVelocity))

        End If
        ' Division durch 2 weil bei vorhergehender Berechnung ein Faktor zuviel eingesetzt wird
        ' Formel hat sich geändert aber Ergebnis ist konsistent
        result = result / 2
        Return result
    End Function

    ''' <summary>
    ''' <para>Berechnet der Frequenz einer Quataza-Kugelwelle angegebenem Quataza-Radius </para>
    ''' <para>ACHTUNG: ANNAHME EINES DETONATIONSEREIGNISSES</para>
    ''' </summary>
    ''' <param name="frequency"></param>
    ''' <param name="radius">Radius der Kugelwelle</param>
    ''' <returns>Spektrale Energie im Integranden bei der <paramref name="frequency"/></returns>
    Private Shared Function GetBlastSpectralEnergyIntegrand(radius As Double, frequency As Double, Optional soundVelocity As Double = c0_Quataza) As Double
        Dim alpha As Double = soundVelocity / radius
        Dim omega As Double = 2 * Math.PI * frequency

        Dim k As Double = Math.Sqrt(2 / (3 * (3 + Math.Sqrt(5))))
        Dim termBracket As Double = 2 * Math.Atan(k * omega / alpha)
        k = Math.Sqrt((3 + Math.Sqrt(5)) / 6)
        Dim termFactorial As Double = (Math.Sqrt(5) - 3) * Math.Atan(k * omega / alpha)
        ' The integrand is odd in frequency, so negative bounds give negative values.
        Return (termBracket + termFactorial) / Math.Sqrt(90 - 30 * Math.Sqrt(5))
    End Function

    ''' <summary>
    ''' <para>Berechnet der Frequenz einer Quataza-Kugelwelle angegebenem Quataza-Radius </para>
    ''' <para>ACHTUNG: ANNAHME EINES DETONATIONSEREIGNISSES</para>
    ''' </summary>
    ''' <param name="radiusQuataza">Radius der Kugelwelle</param>
    ''' <returns>Weberfrequenz der Kugelwelle</returns>
    Public Shared Function GetQuatazaFrequency(radiusQuataza As Double) As Double
        If radiusQuataza = 0 Then Return 0
        ' This uses 340.429 m/s, not c0_Quataza. Example: R = 1 m gives about 93.8 Hz, and the
        ' frequency halves when the radius doubles. A negative radius gives a negative frequency.
        Return Math.Sqrt(3) * 340.429 / radiusQuataza / 2 / Math.PI
    End Function

    ''' <summary>
    ''' <para>Berechnung des äquivalenten Quataza-Radius einer gewöhnlichen Explosion in Abhängigkeit der TNT-Masse</para>
    ''' </summary>
    ''' <param name="explosiveMass">explosive Masse in Kilogramm</param>
    ''' <returns>Radius der auslegungsrelevanten Druckwellenfront einer Kugelwelle in Metern</returns>
    Public Shared Function GetQuatazaRadius(explosiveMass As Double) As Double
        ' A mass of zero, below zero, or NaN gives 0.
        If Not (explosiveMass > 0) Then Return 0
        ' Umrechnungen
        Dim TNT_g As Double = explosiveMass * 1000.0

        ' Example for 1 kg: log10(1000) = 3, LogQuataza = (4/5·8.54 + 0.2)/5 = 1.4064, minus 1 gives
        ' 0.4064, and the radius is 10^0.4064·1.25992 ≈ 3.21 m. The radius grows as mass^(8.54/25)
        ' = mass^0.3416, which is about ×1.267 per doubling of mass.
        Dim Log10 As Double = Math.Log10(TNT_g)

        ' Logarythmus für weiteren Prozessschritt
        Dim LogQuataza As Double = ((Log10 + 1) / 5 * 8.54 + 0.2) / 5
        ' Anpassung dB(20 uPa) zu dB(1 pW)
        LogQuataza -= 1

        ' Berechnung des gesuchten Ergebnisses, mit Quataza-Maßstabsfaktor (Quataza-Theorie)
        Return 10 ^ LogQuataza * 1.25992104989487

    End Function

    ''' <summary>
    ''' QuellEnergie works out to about 1164, the same figure GetSpectralEnergy gives for 1 m with
    ''' the default constants. Since that energy grows with R³, the cube root below inverts it.
    ''' Example: 160 dB gives 10^4/1164 ≈ 8.59, so R ≈ 2.05 m. Every +30 dB multiplies the radius by
    ''' 10.
    ''' </summary>
    Public Shared Function GetQuatazaRadiusFromEnergyLevel(SourceEnergyLevel As Double) As Double
        ' Quellenergie in [J/m^2]
        Dim QuellEnergie As Double = 6131206.142572983 / (2 * Math.Sqrt(15) * 2 * Quataza.c0_Quataza)

        ' Quellenergiepegel in [W/m^2]
        Dim EnergieQuell_QuadrStrahlungsintensitaet_Luft As Double = (10 ^ (SourceEnergyLevel / 10)) * 1.0E-12
        ' Schallintensität [W/m^2] = Schallenergie [J] / (Dauer [s] * Fläche [m^2])
        Dim QuellSchallIntensitaet As Double = EnergieQuell_QuadrStrahlungsintensitaet_Luft

        ' Formel nach Abstand (ACHTUNG: Dauer T0 = 1 schon integriert)        
        Return (QuellSchallIntensitaet / QuellEnergie) ^ (1.0 / 3.0)
    End Function

    Public Shared Function GetQuatazaRadius(levelSEL As Double,
                                          distance As Double,
                                          weighting As FrequencyFilter.FrequencyWeighting,
                                          Optional aGr As Double = 0.0) As Double
        Const schrittweiteRadius As Double = 1
        Dim radius As Double = schrittweiteRadius
        ' Example: distance = 100 m gives 10.99 + 40 ≈ 51 dB. The distance must be above 0 for the
        ' logarithm.
        Dim sourceLp As Double = 10 * Math.Log10(4 * Math.PI) +
                                20 * Math.Log10(distance)

        Dim emittedLevel As Double = 0.0
        Do
            emittedLevel = Double.NegativeInfinity
            ' Only bands 0 to 40 are summed here. A, B and C get their filters; any other
            ' weighting adds 0.
            For thirdOctaveBand As Integer = 0 To 40
                Dim thirdOctaveMiddleFrequency As Double = ThirdOctaveSpectrum.GetMiddleFrequency(thirdOctaveBand)
                Dim thirdOctaveUpperFrequency As Double = ThirdOctaveSpectrum.GetUpperFrequencyEdge(thirdOctaveBand)
                Dim thirdOctaveLowerFrequency As Double = ThirdOctaveSpectrum.GetLowerFrequencyEdge(thirdOctaveBand)

                Dim sourceSELSpectral As Double = Acoustics.Watt2dB(
                    Quataza.GetSpectralEnergy(radius, thirdOctaveLowerFrequency, thirdOctaveUpperFrequency, Quataza.Rho0_Quataza, Quataza.c0_Quataza))
                Dim absorption As Double = (distance - radius) * Acoustics.GetAtmosphericAbsorptionCoefficientThirdOctave(thirdOctaveMiddleFrequency, myAtmosphere.DefaultPressure.Value, myAtmosphere.DefaultHumidity.Value, myAtmosphere.DefaultTemperature.Value, Acoustics.NormativeReference.ISO9613)
                Dim weightingFilter As Double = 0.0
                Select Case weighting
                    Case FrequencyFilter.FrequencyWeighting.A
                        weightingFilter = Quataza.FilterA(thirdOctaveBand)
                    Case FrequencyFilter.FrequencyWeighting.B
                        weightingFilter = Quataza.FilterB(thirdOctaveBand)
                    Case FrequencyFilter.FrequencyWeighting.C
                        weightingFilter = Quataza.FilterC(thirdOctaveBand)
                End Select

                ' emittedLevel restarts at −∞ on every pass, so each trial radius is summed from
                ' scratch. aGr is subtracted in every band.
                emittedLevel = Levels.LplusLEnergie(emittedLevel, sourceSELSpectral - absorption -
                                                    aGr + weightingFilter)
            Next thirdOctaveBand

            ' Quellenschallleistungspegel berechnen => ganzer Frequenzgang
            Dim sourceLw As Double = Acoustics.Watt2dB(
                                GetSpectralEnergy(radius, 0, 0, Quataza.Rho0_Quataza, Quataza.c0_Quataza))
            ' Vorbereitung der Lp-Differenzbildung
            sourceLw -= sourceLp
            ' Only emittedLevel feeds the comparison with levelSEL.
            emittedLevel -= sourceLp
            ' Lp-Differenz des Iterations
            Dim sourceLvariance As Double = levelSEL - emittedLevel
            ' Wenn Lp-Differenz < 0.1 Iteration beenden
            If Math.Abs(sourceLvariance) < 0.1 Then Exit Do

            ' The search starts at 1 m and steps the radius multiplicatively: ×1.05 while the
            ' target is above the emitted level and ×0.9 while it is below. It stops once the two
            ' are within 0.1 dB.
            Dim radiusScaleFactor As Double
            If sourceLvariance > 0 Then
                radiusScaleFactor = 1.05
            Else
                radiusScaleFactor = 0.9
            End If

            radius *= radiusScaleFactor
        Loop
        Return radius   ' in Metern
    End Function

    Public Shared Function GetSpectralEnergyThirdOctave(quatazaRadius As Double,
                                                        band As Integer,
                                                        Optional density As Double = Rho0_Quataza,
                                                        Optional soundVelocity As Double = c0_Quataza) As Double

        Dim bandUpperFrequency As Double = ThirdOctaveSpectrum.GetUpperFrequencyEdge(band)
        Dim bandLowerFrequency As Double = ThirdOctaveSpectrum.GetLowerFrequencyEdge(band)
        Return GetSpectralEnergy(quatazaRadius, bandLowerFrequency, bandUpperFrequency, density, soundVelocity)
    End Function

    ''' <summary>
    ''' <para>ACHTUNG: ANNAHME EINES DETONATIONSEREIGNISSES</para>
    ''' </summary>
    ''' <param name="quatazaRadius"></param>
    ''' <param name="band"></param>
    ''' <param name="density"></param>
    ''' <param name="soundVelocity"></param>
    Public Shared Function GetSpectralEnergyOctave(quatazaRadius As Double,
                                                   band As Integer,
                                                   Optional density As Double = Rho0_Quataza,
                                                   Optional soundVelocity As Double = c0_Quataza) As Double

        Dim bandUpperFrequency As Double = OctaveSpectrum.GetUpperFrequencyEdge(band)
        Dim bandLowerFrequency As Double = OctaveSpectrum.GetLowerFrequencyEdge(band)
        Return GetSpectralEnergy(quatazaRadius, bandLowerFrequency, bandUpperFrequency, density, soundVelocity)
    End Function

    ''' <summary>
    ''' <para>Schallleistungsterzspektrum einer Quataza-Kugelwelle angegebener Quataza-Radius </para>
    ''' <para>ACHTUNG: ANNAHME EINES DETONATIONSEREIGNISSES</para>
    ''' </summary>
    ''' <param name="quatazaRadius">Radius einer Kugelwelle</param>
    ''' <param name="bandMin">Kleinstes Terzband des zurückzugebenden Terzspektrum</param>
    ''' <param name="bandMax">Größtes Terzband des zurückzugebenden Terzspektrum</param>
    ''' <param name="density">Dichte Rho von Luft | default 1.25 [kg/m^3]</param>
    ''' <param name="soundVelocity">Luftschallgeschwindigkeit | default 340 [m/s]</param>
    ''' <returns>ThirdOctaveSpectrum von Band bandMin bis bandMax</returns>
    Public Shared Function GetBlastThirdOctaveSpectrum(quatazaRadius As Double,
                                                       Optional bandMin As Integer = Quataza.ThirdOctaveBandMin,
                                                       Optional bandMax As Integer = Quataza.ThirdOctaveBandMax,
                                                       Optional density As Double = Quataza.Rho0_Quataza,
                                                       Optional soundVelocity As Double = Quataza.c0_Quataza) _
            As ThirdOctaveSpectrum
        ' Val is indexed by band number starting at bandMin. A band with no positive energy gets
        ' −∞, so a radius of 0 or less gives −∞ throughout.
        Dim retVal As New ThirdOctaveSpectrum(bandMin, bandMax - bandMin + 1)
        For thirdOctaveBand As Integer = bandMin To bandMax
            Dim thirdOctaveSpectralEnergy As Double =
                GetSpectralEnergyThirdOctave(quatazaRadius, thirdOctaveBand, density, soundVelocity)
            If thirdOctaveSpectralEnergy > 0 Then
                retVal.Val(thirdOctaveBand) = Acoustics.Watt2dB(thirdOctaveSpectralEnergy)
            Else
                retVal.Val(thirdOctaveBand) = Double.NegativeInfinity
            End If
        Next thirdOctaveBand
        Return retVal
    End Function

    ''' <summary>
    ''' <para>Schallleistungsoktavspektrum einer Quataza-Kugelwelle angegebener Quataza-Radius </para>
    ''' <para>ACHTUNG: ANNAHME EINES DETONATIONSEREIGNISSES</para>
    ''' </summary>
    ''' <param name="quatazaRadius">Radius einer Kugelwelle</param>
    ''' <param name="bandMin">Kleinstes Oktavband des zurückzugebenden Oktavspektrum</param>
    ''' <param name="bandMax">Größtes Oktavband des zurückzugebenden Oktavspektrum</param>
    ''' <param name="density">Dichte Rho von Luft in kg/m^3 | default 1.25 [kg/m^3]</param>
    ''' <param name="soundVelocity">Luftschallgeschwindigkeit | default 340 [m/s]</param>
    ''' <returns>OctaveSpectrum von Band bandMin bis bandMax</returns>
    Public Shared Function GetBlastOctaveSpectrum(quatazaRadius As Double,
                                                  Optional bandMin As Integer = Quataza.OctaveBandMin,
                                                  Optional bandMax As Integer = Quataza.OctaveBandMax,
                                                  Optional density As Double = Quataza.Rho0_Quataza,
                                                  Optional soundVelocity As Double = Quataza.c0_Quataza) _
            As OctaveSpectrum
        ' As for the third-octave spectrum, a band with no positive energy gets −∞.
        Dim retVal As New OctaveSpectrum(bandMin, bandMax - bandMin + 1)
        For octaveBand As Integer = bandMin To bandMax
            Dim octaveSpectralEnergy As Double =
                GetSpectralEnergyOctave(quatazaRadius, octaveBand, density, soundVelocity)
            If octaveSpectralEnergy > 0 Then
                retVal.Val(octaveBand) = Acoustics.Watt2dB(octaveSpectralEnergy)
            Else
                retVal.Val(octaveBand) = Double.NegativeInfinity
            End If
        Next octaveBand
        Return retVal
    End Function

    ''' <summary>
    ''' <para>Gebe die charakteristischen Quataza-Modellwerte in Abhänigkeit vom SEL eines Einheitsereignisses zurück</para>
    ''' <para>ACHTUNG: ANNAHME EINES DETONATIONSEREIGNISSES</para>
    ''' </summary>
    ''' <param name="EnergyLevel">L_SEL des betrachteten Einheitsereignisses im dB(1 pW)</param>
    ''' <param name="Weberradius">Quataza-Radius in Meter</param>
    ''' <param name="AWeighting">SEL-Delta zwischen ungefilterten und A-gefilterten Pegel am Einsatzort</param>
    ''' <param name="AbsorptionA">Absorptionskoeffizient 1000 dB/km im Terzband mit der maximalen A-Energie</param>
    ''' <param name="CWeighting">SEL-Delta zwischen ungefilterten und C-gefilterten Pegel am Einsatzort</param>
    ''' <param name="AbsorptionC">Absorptionskoeffizient 1000 dB/km im Terzband mit der maximalen C-Energie</param>
    ''' <param name="AbsorptionZ">Absorptionskoeffizient 1000 dB/km im Terzband mit der maximalen Z-Energie</param>
    ''' <param name="FreqThirdOctaveA"> Mittenfrequenz des Terzbands mit der maximalen A-Energie </param>
    ''' <param name="FreqThirdOctaveC"> Mittenfrequenz des Terzbands mit der maximalen C-Energie </param>
    ''' <param name="FreqThirdOctaveZ"> Mittenfrequenz des Terzbands mit der maximalen Z-Energie </param>
    ''' <param name="Rounded">Sollen die Ergebniswerte Signifikanz-gerundet werden?</param>
    Public Shared Sub DoQuatazaModelEstimationFromEnergyLevel(ByVal EnergyLevel As Double,
                                                            ByRef Weberradius As Double,
                                                            ByRef AWeighting As Double,
                                                            ByRef CWeighting As Double,
                                                            ByRef AbsorptionA As Double,
                                                            ByRef AbsorptionC As Double,
                                                            ByRef AbsorptionZ As Double,
                                                            ByRef FreqThirdOctaveA As Double,
                                                            ByRef FreqThirdOctaveC As Double,
                                                            ByRef FreqThirdOctaveZ As Double,
                                                            Optional ByVal Rounded As Boolean = True)


        Dim Flags As New Einzahl.CalcFlags
        Dim einzRes As Einzahl.Result = Nothing

        ' Für die Entfernung immer nötig:
        Flags.A_Do = True
        Flags.C_Do = True
        Flags.L_Do = True

        ' Zeitliiche Maxima:
        Flags.a.Fmax = True
        Flags.c.Fmax = True
        Flags.l.Fmax = True

        ' Pegel an welcher Stelle aufgetreten:
        Flags.c.x = True
        Flags.a.x = True
        Flags.l.x = True

        ' Terzen maximalen / minimalen Wert bestimmen:
        Flags.Terzen_do = True
        Flags.TerzMin = 10      ' 0,63 kHz
        Flags.TerzMax = 40      ' 16 kHz
        Flags.Terzen.x = True

        ' ----------- Berechnungsteil -------------------------------------

        '01, 02:	Berechnungen der QuatazaObjekte + QuatazaSignale als Easy Nutzer
        Weberradius = Quataza.GetQuatazaRadiusFromEnergyLevel(EnergyLevel)

        ' Einzahlpegel an den Weberradius
        einzRes = Quataza.CalcLevelsFromQuatazaRadiusEinzahl(Weberradius, Flags)

        ' Entfernung zum Aufpunkt definieren:
        Dim Abstand As Double = 500.0

        ' Suche nach Terzbänder mit maximaler Energie:
        Dim BandEnergieA As Integer = 0
        Dim BandEnergieC As Integer = 0
        Dim BandEnergieZ As Integer = 0

        Dim Emax_a As Double = Double.NegativeInfinity
        Dim Emax_c As Double = Double.NegativeInfinity
        Dim Emax_z As Double = Double.NegativeInfinity

        ' Band = i − 1 assumes that Terzen index 0 is band −1, the same mapping GetLevel uses.
        For i As Integer = 0 To einzRes.Terzen.Length - 1
            Dim Band As Integer = i - 1
            Dim TerzFrequency As Double = Acoustics.GetTerzInfo(Band).CenterFrequeny

            Dim Lz As Double = einzRes.Terzen(i).SEL
            Dim LA As Double = Acoustics.GetTerzInfo(Band).A
            Dim LC As Double = Acoustics.GetTerzInfo(Band).C

            ' The band search uses a fixed 500 m and fixed 101300, 0.7 and 290.0 atmosphere
            ' arguments, independent of myAtmosphere.
            Dim Abs_facor As Double = Abstand * Acoustics.GetAtmosphericAbsorptionCoefficientThirdOctave(TerzFrequency,
                                                                                                         101300.0, 0.7, 290.0, Acoustics.NormativeReference.ISO9613)

            Dim ELZ As Double = Lz - Abs_facor
            Dim ELA As Double = Lz + LA - Abs_facor
            Dim ELC As Double = Lz + LC - Abs_facor

            ' A value of 0 means not yet found. The code records the band just before the first
            ' drop below the running maximum, which is the first local peak. If the levels never
            ' drop, band 0 is reported.
            If Emax_a > ELA AndAlso BandEnergieA = 0 Then
                BandEnergieA = Band - 1
            End If
            If Emax_c > ELC AndAlso BandEnergieC = 0 Then
                BandEnergieC = Band - 1
            End If
            If Emax_z > ELZ AndAlso BandEnergieZ = 0 Then
                BandEnergieZ = Band - 1
            End If

            Emax_a = Math.Max(Emax_a, ELA)
            Emax_c = Math.Max(Emax_c, ELC)
            Emax_z = Math.Max(Emax_z, ELZ)
        Next

        ' Output der Frequenzen um absorptionsfaktoren zu berechnen 
        FreqThirdOctaveA = Acoustics.GetTerzInfo(BandEnergieA).CenterFrequeny
        FreqThirdOctaveC = Acoustics.GetTerzInfo(BandEnergieC).CenterFrequeny
        FreqThirdOctaveZ = Acoustics.GetTerzInfo(BandEnergieZ).CenterFrequeny

        ' Absorptionsfaktoren [dB/km] berechnen:
        AbsorptionA = 1000 * Acoustics.GetAtmosphericAbsorptionCoefficientThirdOctave(FreqThirdOctaveA, 101300.0, 0.7, 290.0,
                                                                                      Acoustics.NormativeReference.ISO9613)
        AbsorptionC = 1000 * Acoustics.GetAtmosphericAbsorptionCoefficientThirdOctave(FreqThirdOctaveC, 101300.0, 0.7, 290.0,
                                                                                      Acoustics.NormativeReference.ISO9613)
        AbsorptionZ = 1000 * Acoustics.GetAtmosphericAbsorptionCoefficientThirdOctave(FreqThirdOctaveZ, 101300.0, 0.7, 290.0,
                                                                                      Acoustics.NormativeReference.ISO9613)

        ' -----------  Energie Deltas zwischen den Einzahlwerten ----------------

        ' deltas bestimmen:
        AWeighting = einzRes.l.SEL - einzRes.a.SEL
        ' Both deltas are taken at the Quataza radius itself, with no distance or absorption
        ' applied. They are positive when the weighting removes energy.
        CWeighting = einzRes.l.SEL - einzRes.c.SEL

        ' The absorptions were already computed from unrounded frequencies, so rounding the
        ' frequencies here does not change them. Math.Round by default rounds halves to even.
        If Rounded Then
            Weberradius = Math.Round(Weberradius, 2)
            AWeighting = Math.Round(AWeighting, 1)
            CWeighting = Math.Round(CWeighting, 1)
            AbsorptionA = Math.Round(AbsorptionA, 1)
            AbsorptionC = Math.Round(AbsorptionC, 1)
            AbsorptionZ = Math.Round(AbsorptionZ, 1)
            FreqThirdOctaveA = Math.Round(FreqThirdOctaveA, 0)
            FreqThirdOctaveC = Math.Round(FreqThirdOctaveC, 0)
            FreqThirdOctaveZ = Math.Round(FreqThirdOctaveZ, 0)
        End If

    End Sub
End Class
