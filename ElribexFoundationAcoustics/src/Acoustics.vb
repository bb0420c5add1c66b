''' <summary>
''' Converts between acoustic quantities and decibel levels, estimates the speed of sound in air,
''' and computes atmospheric absorption for pure tones and for octave or third-octave bands. It also
''' provides a lookup table of per-third-octave-band values. The level conversions share TransTodB,
''' which returns the base-10 logarithm of a value over its reference and maps non-positive input to
''' negative infinity; each caller then scales by 10 or 20. The band absorption functions sample the
''' ANSI or ISO pure-tone formula across the band and average the samples, with the
''' NormativeReference and Bandwidth enums choosing the path. The functions keep no state between
''' calls.
''' </summary>
Public Module Acoustics
    ''' <summary>
    ''' Reference sound pressure in pascal for Pa2dB and dB2Pa, so 2E-5 Pa maps to 0 dB.
    ''' </summary>
    Private Const BezugPascal As Double = 0.00002
    ''' <summary>
    ''' Reference for exposition levels. It equals (2E-5)², the square of the pressure reference, so
    ''' 10·log10 of a squared-pressure quantity lines up with the 20·log10 pressure scale.
    ''' </summary>
    Private Const BezugExposition As Double = 4.0000000000000007E-10
    ''' <summary>
    ''' Public reference power in watts for Watt2dB, so 1E-12 W maps to 0 dB.
    ''' </summary>
    Public Const BezugWatt As Double = 0.000000000001

    ''' <summary>
    ''' Calculates the exposition dB(Q) for a given exposition Q with 4E-10 as reference quantity
    ''' </summary>
    ''' <param name="Value">Exposition Q</param>
    ''' <returns>Exposition in dB</returns>
    Public Function Exposition2dB(Value As Double) As Double
        Dim RValue As Double
        ' Exposition is a squared quantity, so the bel value from TransTodB is scaled by 10. For
        ' example, Q = 4E-8 gives 10·log10(100) = 20 dB, and a Q that is zero, negative or NaN
        ' gives negative infinity.
        RValue = 10.0 * TransTodB(Value, BezugExposition)
        If RValue < Double.NegativeInfinity Then
            Return Double.NegativeInfinity
        Else
            Return RValue
        End If
    End Function
    ''' <summary>
    ''' Calculates the exposition for a given exposiiton dB(Q) with 4E-10 as reference quantity
    ''' </summary>
    ''' <param name="Value">Exposition in dB</param>
    ''' <returns>Exposition Q</returns>
    Public Function dB2Exposition(Value As Double) As Double
        ' Only negative infinity passes this test, and returning exactly 0 makes this the inverse
        ' of Exposition2dB(0). NaN fails the test and falls through, so the result is NaN.
        If Value <= Double.NegativeInfinity Then
            Return 0
        Else
            ' Inverse of Exposition2dB: 20 dB gives 10^2 × 4E-10 = 4E-8.
            Return (10 ^ (Value / 10.0)) * BezugExposition
        End If
    End Function

    ''' <summary>
    ''' Calculates dB(Watt) for a given Watt value
    ''' </summary>
    ''' <param name="Value">Watt</param>
    ''' <returns>Level in dB</returns>
    Public Function Watt2dB(Value As Double) As Double
        Dim RValue As Double
        ' Power is scaled by 10: 1 W gives 10·log10(1E12) = 120 dB, and non-positive watts give
        ' negative infinity.
        RValue = 10.0 * TransTodB(Value, BezugWatt)
        If RValue < Double.NegativeInfinity Then
            Return Double.NegativeInfinity
        Else
            Return RValue
        End If
    End Function

    ''' <summary>
    ''' Returns log10(Value/Bezug), a level in bels without the 10 or 20 factor; each caller applies
    ''' the factor that suits its kind of quantity.
    ''' </summary>
    Private Function TransTodB(Value As Double, Bezug As Double) As Double
        ' Zero and negative values have no logarithm, and NaN also fails this comparison. All
        ' three therefore map to negative infinity instead of the NaN that Math.Log10 returns for
        ' negative input.
        If Value > 0.0 Then
            Return Math.Log10(Value / Bezug)
        Else
            Return Double.NegativeInfinity
        End If
    End Function

    ''' <summary>
    ''' takes a value for Energieäquival in dB(A)
    ''' </summary>
    Public Function EQ2dB(EQ As Double) As Double
        ' Uses the same computation and the same 4E-10 reference as Exposition2dB, treating EQ as
        ' an exposition value.
        Return Exposition2dB(EQ)
    End Function

    ''' <summary>
    ''' Computes Pa in dB(Pa), reference 2E-5 Pa
    ''' </summary>
    ''' <param name="Value">Value in Pascal</param>
    ''' <returns>dB(Pa)</returns>
    ''' <remarks>Old Function name was Pa2dB_VB</remarks>
    Public Function Pa2dB(Value As Double) As Double
        Dim RValue As Double
        ' Pressure is an amplitude, so the bel value is scaled by 20: 1 Pa gives 20·log10(50000) ≈
        ' 93.98 dB.
        RValue = 20.0 * TransTodB(Value, BezugPascal)
        If RValue < Double.NegativeInfinity Then
            Return Double.NegativeInfinity
        Else
            Return RValue
        End If
    End Function
    ''' <summary>
    ''' Computes Pa in dB(Pa), reference 2E-5 Pa
    ''' </summary>
    ''' <param name="Value">Value in dB(Pa)</param>
    ''' <returns>Pa</returns>
    ''' <remarks>Old Function name was dB2Pa_VB</remarks>
    Public Function dB2Pa(Value As Double) As Double
        ' Mirrors dB2Exposition: negative infinity returns exactly 0 Pa, while 94 dB gives 10^4.7
        ' × 2E-5 ≈ 1.002 Pa.
        If Value <= Double.NegativeInfinity Then
            Return 0
        Else
            Return (10 ^ (Value / 20.0)) * BezugPascal
        End If
    End Function

    ''' <summary>
    ''' Calculates sound velocity in Air ISO 1996-2
    ''' </summary>
    Public Function SchallgeschwindigkeitLuftIso1996_2(Optional Temperatur As Double = 288.16) As Double
        ' Grows with the square root of the temperature: the default of 288.16 gives about 340.35
        ' m/s. A negative temperature makes Math.Sqrt return NaN.
        Return 20.05 * Math.Sqrt(Temperatur)
    End Function
    ''' <summary>
    ''' Berechnet die Schallgeschwindigkeit nach Cramer
    ''' </summary>
    ''' <param name="Temperature">Temperatur in [Kelvin]</param>
    ''' <param name="Pressure">Luftdruck in [Pa]</param>
    ''' <param name="HumidityRelative">Relative Luftfeuchte in [0..1]</param>
    Public Function Schallgeschwindigkeit(Temperature As Double, Pressure As Double, HumidityRelative As Double) As Double
        'A = Temperatur in [K]
        'B = LuftDruck in [Pa]
        'C = HumidityRelative (Umrechnung in %)
        'D = Temperatur in [°C]

        Dim A As Double, B As Double, C As Double, D As Double, E As Double
        Dim F As Double, G As Double, H As Double, I As Double, J As Double
        Dim K As Double, L As Double

        A = Temperature
        B = Pressure
        ' The later formula works with humidity in percent, so the 0..1 input is scaled up here;
        ' it is divided by 100 again when J is formed.
        C = HumidityRelative * 100
        'Kelvin to °C umrechnung
        D = A - 273.15

        E = 3.14E-08 * B + 1.00062 + D ^ 2 * 0.00000056

        'baustein 2
        F = A ^ 2 * 1.2378847 * 0.00001 - 0.019121316 * A
        'Baustein 3
        If A <> 0 Then
            ' G and F are the two exponent parts that are later combined as exp(F)·exp(G). The A
            ' <> 0 check keeps 0 K from dividing by zero and leaves only F in the exponent.
            G = 33.93711047 - 6343.164500000001 / A
        Else
            G = 0
        End If


        'Baustein 1
        H = Math.E ^ F * Math.E ^ G
        'Volumenanteil
        If B <> 0 Then
            I = C * E * H / B
        Else

            I = 0
        End If

        'Diplomarbeit, Technische Universität Wien, Institut für Meteorologie und Umweltmanagement
        'Page 103

        'Volumenanteil x
        J = I / 100

        ' K stays fixed at 0.0004 and enters the closing polynomial as its third variable, so only
        ' temperature, pressure and humidity change the result.
        K = 0.00039999999999999996

        ' L holds the polynomial terms that depend only on the Celsius temperature and on J; the
        ' terms in B and K are added in the return.
        L = 0.603055 * D + 331.5024 - D ^ 2 * 0.000528 + (0.1495874 * D + 51.471935 - D ^ 2 * 0.000782) * J

        ' Completes the polynomial with the pressure terms, the K terms and the squared and cross
        ' terms. For example, 293.15 K, 101325 Pa and humidity 0 give J = 0 and L ≈ 343.352.
        ' Adding about 0.0453 from pressure, then subtracting about 0.0359 from K and 0.0022 from
        ' the squared terms, gives about 343.36 m/s.
        Return L + ((-1.82E-07 + 3.73E-08 * D - D ^ 2 * 2.93E-10) * B + (-85.20931 - 0.228525 * D + D ^ 2 * 0.0000591) * K) - (J ^ 2 * 2.835149 + B ^ 2 * 2.15E-13 - K ^ 2 * 29.179762 - 0.000486 * J * B * K)
    End Function

    ''' <summary>
    ''' Berechnet die Luftabsorption
    ''' </summary>
    ''' <param name="Frequency">Oktav-Mittenfrequenz (z.B. reine Tonfrequenz) in [Hz]</param>
    ''' <param name="Pressure">Luftdruck in [Pa]</param>
    ''' <param name="HumidityRelative">Relative Luftfeuchte in [0..1]</param>
    ''' <param name="Temperature">Temperatur in [Kelvin]</param>
    ''' <param name="Standard">Normative reference</param>
    ''' <returns>Absorption coefficient</returns>
    Public Function GetAtmosphericAbsorptionCoefficientPureTone(Frequency As Double, Pressure As Double, HumidityRelative As Double, Temperature As Double, Optional Standard As NormativeReference = NormativeReference.ANSI_S26) As Double
        ' Dispatches to the ANSI or the ISO pure-tone formula; both take humidity as 0..1 and
        ' scale it to percent themselves.
        Select Case Standard
            Case NormativeReference.ISO9613
                Return GetAtmosphericAbsorptionCoefficientPureToneISO(Frequency, Pressure, HumidityRelative, Temperature)
            Case NormativeReference.ANSI_S26
                Return GetAtmosphericAbsorptionCoefficientPureToneANSI(Frequency, Pressure, HumidityRelative, Temperature)
            Case Else
                ' An enum value outside the two defined members yields 0.
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Returns the humidity concentration used by the ANSI formula. HumidityRelative must already
    ''' be in percent. AmbientPressure is in pascal and is divided by 101325 to get atmospheres. A
    ''' is built as a base-10 exponent from tr = Temperature/273.16, and 10^A scales the humidity.
    ''' </summary>
    Private Function GetHumindityMolarConcentration(HumidityRelative As Double, AmbientPressure As Double, Temperature As Double) As Double
        Dim tr As Double = Temperature / 273.16
        Dim A As Double
        A = 10.79586 * (1.0 - (1.0 / tr))
        A -= 5.02808 * Math.Log10(tr)
        A += 1.50474 * (10 ^ -4) * (1.0 - (10 ^ (-8.29692 * (tr - 1))))
        A += 4.2873 * (10 ^ -4.0) * (-1.0 + (10 ^ (4.76955 * (1 - (1 / tr)))))
        A -= 2.2195983
        ' Example: at 273.16 K, tr = 1, so every term except the constant vanishes and 10^A ≈
        ' 0.006034. Then 50 percent humidity at 101325 Pa gives about 0.30, and a lower pressure
        ' raises the result in inverse proportion.
        Return (HumidityRelative) / (AmbientPressure / 101325) * (10 ^ A)
    End Function

    ''' <summary>
    ''' Pure-tone coefficient in the ANSI S1.26 form. Two relaxation frequencies, frO and frN, come
    ''' from the pressure in atmospheres, the humidity concentration h and the temperature relative
    ''' to 293.15 K. A classical term and two relaxation terms are then summed and multiplied by the
    ''' squared frequency.
    ''' </summary>
    Private Function GetAtmosphericAbsorptionCoefficientPureToneANSI(Frequency As Double, Pressure As Double, HumidityRelative As Double, Temperature As Double) As Double
        Dim T0 As Double = 293.15
        Dim PRef As Double = 101325
        Dim Factor As Double = 8.69
        Dim tr As Double = Temperature / T0
        Dim pa As Double = Pressure / PRef
        ' Humidity is passed in percent because GetHumindityMolarConcentration expects it that
        ' way.
        Dim h As Double = GetHumindityMolarConcentration(HumidityRelative * 100, Pressure, Temperature)
        Dim g As Double = (0.05 + h) / (0.391 + h)
        Dim frO As Double = pa * (24 + 44100 * h * g)
        ' g is reused, so frO must be computed from its first value before g is overwritten with
        ' the temperature exponent used for frN.
        g = -6.142 * (tr ^ (-1.0 / 3.0) - 1)
        Dim frN As Double = pa * tr ^ -0.5 * (9 + 350 * h * Math.Exp(g))
        ' tau_N2 and tau_O2 weight the two relaxation terms, and both rise with temperature
        ' through exp(-constant/T).
        Dim tau_N2 As Double = 0.1068 * Math.Exp(-3352 / Temperature)
        Dim tau_O2 As Double = 0.01278 * Math.Exp(-2239.1 / Temperature)
        Dim FVib As Double = tr ^ -2.5
        ' The classical term is inversely proportional to pressure. At 293.15 K and 101325 Pa, tr
        ' and pa are both 1, so the term is 1.84E-11.
        Dim FKlass As Double = Math.Sqrt(tr) * 1.84E-11 / pa
        Dim f2 As Double = Frequency * Frequency
        ' The factor 8.69 is close to 20/ln 10 ≈ 8.686, the neper-to-decibel ratio. Each
        ' relaxation term f²/(fr + f²/fr) rises with frequency and levels off near fr once the
        ' frequency is well above fr, while the classical term keeps growing with f².
        Return Factor * f2 * (FKlass + FVib * (tau_N2 / (frN + f2 / frN) + tau_O2 / (frO + f2 / frO)))
    End Function
    ''' <summary>
    ''' ISO 9613-1 variant. It works in kilopascal, derives the saturation pressure from a power law
    ''' in 273.16/T, then computes the humidity concentration H, the two relaxation frequencies, and
    ''' the same classical-plus-relaxation sum as the ANSI function.
    ''' </summary>
    Private Function GetAtmosphericAbsorptionCoefficientPureToneISO(Frequency As Double, Pressure As Double, HumidityRelative As Double, Temperature As Double) As Double
        Dim F As Double = Frequency
        Dim T As Double = Temperature
        ' Pressure is converted to kPa to match PRef = 101.325; only the ratio P/PRef is used
        ' afterwards.
        Dim P As Double = Pressure / 1000
        Dim PRef As Double = 101.325
        Dim T0 As Double = 293.15
        Dim T01 As Double = 273.16
        ' pSat is a base-10 exponent of the saturation pressure relative to PRef, and pRsat turns
        ' it back into kPa.
        Dim pSat As Double = -6.8346 * (T01 / T) ^ 1.261 + 4.6151
        Dim pRsat As Double = PRef * 10 ^ pSat
        ' H is the water-vapour concentration in percent: the humidity in percent times the
        ' saturation ratio, divided by the pressure ratio.
        Dim H As Double = HumidityRelative * 100 * (pRsat / PRef) / (P / PRef)
        Dim FrO As Double = P / PRef * (24 + 4.04 * 10 ^ 4 * H * (0.02 + H) / (0.391 + H))
        Dim FrN As Double = P / PRef * (T / T0) ^ (-0.5) * (9 + 280 * H * Math.Exp(-4.17 * ((T / T0) ^ (-1 / 3) - 1)))
        ' The factor 8.686 ≈ 20/ln 10 converts the result to decibels. The structure mirrors the
        ' ANSI return: the classical term comes first, followed by the two relaxation terms
        ' weighted by (T/T0)^-2.5.
        Dim Alpha As Double = 8.686 * F ^ 2 * (1.84 * 10 ^ -11 / (P / PRef) * (T / T0) ^ 0.5 + (T / T0) ^ (-5 / 2) _
                            * (0.1068 * Math.Exp(-3352 / T) / (FrN + F ^ 2 / FrN) + 0.01275 * Math.Exp(-2239.1 / T) _
                                   / (FrO + F ^ 2 / FrO)))
        Return Alpha
    End Function

    ''' <summary>
    ''' Calculates the atmospheric absorption coefficient for a band
    ''' </summary>
    ''' <param name="CenterFrequency">Center frequency in Hz</param>
    ''' <param name="Pressure">Pressure in Pa</param>
    ''' <param name="HumidityRelative">Relative humidity 0..1</param>
    ''' <param name="Temperature">Temperature in K</param>
    ''' <param name="Bandwidth">Signal bandwidth</param>
    ''' <param name="Standard">Normative reference</param>
    ''' <returns>Absorption coefficient</returns>
    ''' <remarks>
    ''' Derived from original Fortran code
    ''' </remarks>
    Public Function GetAtmosphericAbsorptionCoefficientBand(CenterFrequency As Double, Pressure As Double, HumidityRelative As Double, Temperature As Double, Bandwidth As Bandwidth, Optional Standard As NormativeReference = NormativeReference.ANSI_S26) As Double
        ' Routes by band type and passes the Standard argument on unchanged; an undefined
        ' Bandwidth value returns 0.
        Select Case Bandwidth
            Case Bandwidth.Octave
                Return GetAtmosphericAbsorptionCoefficientOctave(CenterFrequency, Pressure, HumidityRelative, Temperature, Standard)
            Case Bandwidth.ThirdOctave
                Return GetAtmosphericAbsorptionCoefficientThirdOctave(CenterFrequency, Pressure, HumidityRelative, Temperature, Standard)
            Case Bandwidth.PureTone
                Return GetAtmosphericAbsorptionCoefficientPureTone(CenterFrequency, Pressure, HumidityRelative, Temperature, Standard)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Averages pure-tone coefficients across one octave. The frequency starts at fc/√2 and is
    ''' multiplied by 1.03 before each sample, so the first sample lies just above the lower edge. A
    ''' frequency ratio of 2 between the edges gives 24 samples, the last at about 2.03 × fc/√2,
    ''' slightly above fc·√2.
    ''' </summary>
    Public Function GetAtmosphericAbsorptionCoefficientOctave(CenterFrequency As Double, Pressure As Double, HumidityRelative As Double, Temperature As Double, Optional Standard As NormativeReference = NormativeReference.ANSI_S26) As Double
        Dim Sum As Double = 0
        Dim lowFreq As Double = CenterFrequency / Math.Sqrt(2)
        Dim highFreq As Double = CenterFrequency * Math.Sqrt(2)
        Dim delta As Integer = 0
        ' For a centre frequency of zero or below, the loop never runs and delta stays 0.
        ' Sum/delta is then 0/0, so the function returns NaN.
        While lowFreq < highFreq
            delta += 1
            lowFreq *= 1.03
            Dim value As Double = 0
            ' A standard outside the two cases leaves value at 0, so each sample adds 1 to Sum and
            ' the function returns 10·log10(1) = 0.
            Select Case Standard
                Case NormativeReference.ISO9613
                    value = GetAtmosphericAbsorptionCoefficientPureToneISO(lowFreq, Pressure, HumidityRelative, Temperature)
                Case NormativeReference.ANSI_S26
                    value = GetAtmosphericAbsorptionCoefficientPureToneANSI(lowFreq, Pressure, HumidityRelative, Temperature)
            End Select
            ' Samples are combined as 10^(value/10), and the mean is converted back with 10·log10.
            ' This is an energy average on the decibel scale, not an arithmetic mean of the
            ' coefficients.
            Sum += 10 ^ (value / 10)
        End While
        Return 10 * Math.Log10(Sum / delta)
    End Function
    ''' <summary>
    ''' Third-octave counterpart of the octave average. The edges are fc / 10^(1/20) and fc ×
    ''' 10^(1/20), a ratio of about 1.259, and stepping by 1.01 also yields 24 samples. The same
    ''' energy average applies, and so does the NaN result for a non-positive fc.
    ''' </summary>
    Public Function GetAtmosphericAbsorptionCoefficientThirdOctave(CenterFrequency As Double, Pressure As Double, HumidityRelative As Double, Temperature As Double, Optional Standard As NormativeReference = NormativeReference.ANSI_S26) As Double
        Dim Sum As Double = 0
        Dim lowFreq As Double = CenterFrequency / (10 ^ (1 / 20))
        Dim highFreq As Double = CenterFrequency * (10 ^ (1 / 20))
        Dim delta As Integer = 0
        While lowFreq < highFreq
            delta += 1
            lowFreq *= 1.01
            Dim value As Double = 0
            Select Case Standard
                Case NormativeReference.ISO9613
                    value = GetAtmosphericAbsorptionCoefficientPureToneISO(lowFreq, Pressure, HumidityRelative, Temperature)
                Case NormativeReference.ANSI_S26
                    value = GetAtmosphericAbsorptionCoefficientPureToneANSI(lowFreq, Pressure, HumidityRelative, Temperature)
                Case Else
                    ' Unlike the octave version, an unlisted standard leaves the function
                    ' immediately with 0.
                    Return 0
            End Select
            Sum += 10 ^ (value / 10)
        End While
        Return 10 * Math.Log10(Sum / delta)
    End Function

    ''' <summary>
    ''' ANSI_S26 is the first member, so it is the enum's default value 0; it is also the optional
    ''' default in the absorption functions.
    ''' </summary>
    Public Enum NormativeReference
        ANSI_S26
        ISO9613
    End Enum

    ''' <summary>
    ''' Selects which routine GetAtmosphericAbsorptionCoefficientBand calls.
    ''' </summary>
    Public Enum Bandwidth
        PureTone
        ThirdOctave
        Octave
    End Enum

    ''' <summary>
    ''' Per-band record returned by GetTerzInfo; NaN and Integer.MinValue mark the fields that the
    ''' function leaves unset.
    ''' </summary>
    Public Class TerzInfo
        Public Number As Integer = Integer.MinValue
        Public CenterFrequeny As Double = Double.NaN
        Public A As Double = Double.NaN
        Public B As Double = Double.NaN
        ''' <summary>
        ''' C has no initializer, so unlike A, B and D it reads 0 rather than NaN when GetTerzInfo
        ''' does not set it.
        ''' </summary>
        Public C As Double
        Public D As Double = Double.NaN
        Public Caption As String = ""
        Public NominalCenterFrequency As Double = Double.NaN
        ''' <summary>
        ''' The three ISO226 fields are set only for bands 13 to 41 (20 Hz to 12.5 kHz); elsewhere
        ''' they stay NaN.
        ''' </summary>
        Public ISO226_ELa As Double = Double.NaN
        Public ISO226_ELb As Double = Double.NaN
        Public ISO226_ELT As Double = Double.NaN
    End Class

    ''' <summary>
    ''' Builds a new TerzInfo for a band index. The exact centre frequency is 10^(Terz/10), and a
    ''' Select Case supplies the nominal frequency, the caption and the table values. Indices
    ''' outside -1 to 43 get only Number and CenterFrequeny set, and the other fields keep their
    ''' defaults.
    ''' </summary>
    Public Function GetTerzInfo(Terz As Integer) As TerzInfo
        Dim R As New TerzInfo
        With R
            .Number = Terz
            ' This gives the exact base-ten centre: index 30 gives 1000 Hz, index 18 gives 10^1.8
            ' ≈ 63.1 Hz against the nominal 63, and index -1 gives ≈ 0.794 Hz against 0.8.
            .CenterFrequeny = 10 ^ ((Terz) / 10)
            Select Case Terz
                Case -1
                    ' CStr formats with the current culture, so fractional captions such as 1.25
                    ' may appear with a comma as the decimal separator.
                    .Caption = CStr(0.8)
                    .NominalCenterFrequency = 0.8
                    .A = -156.6
                    .B = -102.4
                    .C = -56.5
                    .D = -48.6
                Case 0
                    .Caption = CStr(1)
                    .NominalCenterFrequency = 1
                    .A = -148.6
                    .B = -96.4
                    .C = -52.5
                    .D = -46.6
                Case 1
                    .Caption = CStr(1.25)
                    .NominalCenterFrequency = 1.25
                    .A = -140.6
                    .B = -90.4
                    .C = -48.5
                    .D = -44.6
                Case 2
                    .Caption = CStr(1.6)
                    .NominalCenterFrequency = 1.6
                    .A = -132.6
                    .B = -84.4
                    .C = -44.6
                    .D = -42.6
                Case 3
                    .Caption = CStr(2)
                    .NominalCenterFrequency = 2
                    .A = -124.6
                    .B = -78.5
                    .C = -40.6
                    .D = -40.6
                Case 4
                    .Caption = CStr(2.5)
                    .NominalCenterFrequency = 2.5
                    .A = -116.7
                    .B = -72.5
                    .C = -36.6
                    .D = -38.6
                Case 5
                    .Caption = CStr(3.15)
                    .NominalCenterFrequency = 3.15
                    .A = -108.8
                    .B = -66.6
                    .C = -32.7
                    .D = -36.6
                Case 6
                    .Caption = CStr(4)
                    .NominalCenterFrequency = 4
                    .A = -100.9
                    .B = -60.7
                    .C = -28.8
                    .D = -34.6
                Case 7
                    .Caption = CStr(5)
                    .NominalCenterFrequency = 5
                    .A = -93.1
                    .B = -54.9
                    .C = -25
                    .D = -32.6
                Case 8
                    .Caption = CStr(6.3)
                    .NominalCenterFrequency = 6.3
                    .A = -85.4
                    .B = -49.2
                    .C = -21.3
                    .D = -30.6
                Case 9
                    .Caption = CStr(8)
                    .NominalCenterFrequency = 8
                    .A = -77.8
                    .B = -43.6
                    .C = -17.7
                    .D = -28.6
                Case 10
                    .Caption = CStr(10)
                    .NominalCenterFrequency = 10
                    .A = -70.4
                    .B = -38.2
                    .C = -14.3
                    .D = -26.6
                Case 11
                    .Caption = CStr(12.5)
                    .NominalCenterFrequency = 12.5
                    .A = -63.4
                    .B = -33.2
                    .C = -11.3
                    .D = -24.6
                Case 12
                    .Caption = CStr(16)
                    .NominalCenterFrequency = 16
                    .A = -56.7
                    .B = -28.4
                    .C = -8.5
                    .D = -22.6
                Case 13
                    .Caption = CStr(20)
                    .NominalCenterFrequency = 20
                    .A = -50.5
                    .B = -24.2
                    .C = -6.2
                    .D = -20.6
                    ' From band 13 upward, the ISO226 fields are filled as well.
                    .ISO226_ELa = 2.347
                    .ISO226_ELb = 0.00561
                    .ISO226_ELT = 74.3
                Case 14
                    .Caption = CStr(25)
                    .NominalCenterFrequency = 25
                    .A = -44.7
                    .B = -20.4
                    .C = -4.4
                    .D = -18.7
                    .ISO226_ELa = 2.19
                    .ISO226_ELb = 0.00527
                    .ISO226_ELT = 65
                Case 15
                    .Caption = CStr(31.5)
                    .NominalCenterFrequency = 31.5
                    .A = -39.4
                    .B = -17.1
                    .C = -3
                    .D = -16.7
                    .ISO226_ELa = 2.05
                    .ISO226_ELb = 0.00481
                    .ISO226_ELT = 56.3
                Case 16
                    .Caption = CStr(40)
                    .NominalCenterFrequency = 40
                    .A = -34.6
                    .B = -14.2
                    .C = -2
                    .D = -14.7
                    .ISO226_ELa = 1.879
                    .ISO226_ELb = 0.00404
                    .ISO226_ELT = 48.4
                Case 17
                    .Caption = CStr(50)
                    .NominalCenterFrequency = 50
                    .A = -30.2
                    .B = -11.6
                    .C = -1.3
                    .D = -12.8
                    .ISO226_ELa = 1.724
                    .ISO226_ELb = 0.00338
                    .ISO226_ELT = 41.7
                Case 18
                    .Caption = CStr(63)
                    .NominalCenterFrequency = 63
                    .A = -26.2
                    .B = -9.3
                    .C = -0.8
                    .D = -10.9
                    .ISO226_ELa = 1.597
                    .ISO226_ELb = 0.00286
                    .ISO226_ELT = 35.5
                Case 19
                    .Caption = CStr(80)
                    .NominalCenterFrequency = 80
                    .A = -22.5
                    .B = -7.4
                    .C = -0.5
                    .D = -9
                    .ISO226_ELa = 1.512
                    .ISO226_ELb = 0.00259
                    .ISO226_ELT = 29.8
                Case 20
                    .Caption = CStr(100)
                    .NominalCenterFrequency = 100
                    .A = -19.1
                    .B = -5.6
                    .C = -0.3
                    .D = -7.2
                    .ISO226_ELa = 1.466
                    .ISO226_ELb = 0.00257
                    .ISO226_ELT = 25.1
                Case 21
                    .Caption = CStr(125)
                    .NominalCenterFrequency = 125
                    .A = -16.1
                    .B = -4.2
                    .C = -0.2
                    .D = -5.5
                    .ISO226_ELa = 1.426
                    .ISO226_ELb = 0.00256
                    .ISO226_ELT = 20.7
                Case 22
                    .Caption = CStr(160)
                    .NominalCenterFrequency = 160
                    .A = -13.4
                    .B = -3
                    .C = -0.1
                    .D = -4
                    .ISO226_ELa = 1.394
                    .ISO226_ELb = 0.00255
                    .ISO226_ELT = 16.8
                Case 23
                    .Caption = CStr(200)
                    .NominalCenterFrequency = 200
                    .A = -10.9
                    .B = -2
                    .C = 0
                    .D = -2.6
                    .ISO226_ELa = 1.372
                    .ISO226_ELb = 0.00254
                    .ISO226_ELT = 13.8
                Case 24
                    .Caption = CStr(250)
                    .NominalCenterFrequency = 250
                    .A = -8.6
                    .B = -1.3
                    .C = 0
                    .D = -1.6
                    .ISO226_ELa = 1.344
                    .ISO226_ELb = 0.00248
                    .ISO226_ELT = 11.2
                Case 25
                    .Caption = CStr(315)
                    .NominalCenterFrequency = 315
                    .A = -6.6
                    .B = -0.8
                    .C = 0
                    .D = -0.8
                    .ISO226_ELa = 1.304
                    .ISO226_ELb = 0.00229
                    .ISO226_ELT = 8.9
                Case 26
                    .Caption = CStr(400)
                    .NominalCenterFrequency = 400
                    .A = -4.8
                    .B = -0.5
                    .C = 0
                    .D = -0.4
                    .ISO226_ELa = 1.256
                    .ISO226_ELb = 0.00201
                    .ISO226_ELT = 7.2
                Case 27
                    .Caption = CStr(500)
                    .NominalCenterFrequency = 500
                    .A = -3.2
                    .B = -0.3
                    .C = 0
                    .D = -0.3
                    .ISO226_ELa = 1.203
                    .ISO226_ELb = 0.00162
                    .ISO226_ELT = 6
                Case 28
                    .Caption = CStr(630)
                    .NominalCenterFrequency = 630
                    .A = -1.9
                    .B = -0.1
                    .C = 0
                    .D = -0.5
                    .ISO226_ELa = 1.135
                    .ISO226_ELb = 0.00111
                    .ISO226_ELT = 5
                Case 29
                    .Caption = CStr(800)
                    .NominalCenterFrequency = 800
                    .A = -0.8
                    .B = 0
                    .C = 0
                    .D = -0.6
                    .ISO226_ELa = 1.062
                    .ISO226_ELb = 0.00052
                    .ISO226_ELT = 4.4
                Case 30
                    ' From 1 kHz on, captions are written in kilohertz with a k suffix, and the
                    ' numeric part still follows current-culture formatting.
                    .Caption = 1 & "k"
                    .NominalCenterFrequency = 1000
                    .A = 0
                    .B = 0
                    .C = 0
                    .D = 0
                    .ISO226_ELa = 1
                    .ISO226_ELb = 0
                    .ISO226_ELT = 4.2
                Case 31
                    .Caption = 1.25 & "k"
                    .NominalCenterFrequency = 1250
                    .A = 0.6
                    .B = 0
                    .C = 0
                    .D = 2
                    .ISO226_ELa = 0.967
                    .ISO226_ELb = -0.00039
                    .ISO226_ELT = 3.7
                Case 32
                    .Caption = 1.6 & "k"
                    .NominalCenterFrequency = 1600
                    .A = 1
                    .B = 0
                    .C = -0.1
                    .D = 4.9
                    .ISO226_ELa = 0.943
                    .ISO226_ELb = -0.00067
                    .ISO226_ELT = 2.6
                Case 33
                    .Caption = 2 & "k"
                    .NominalCenterFrequency = 2000
                    .A = 1.2
                    .B = -0.1
                    .C = -0.2
                    .D = 7.9
                    .ISO226_ELa = 0.932
                    .ISO226_ELb = -0.00092
                    .ISO226_ELT = 1
                Case 34
                    .Caption = 2.5 & "k"
                    .NominalCenterFrequency = 2500
                    .A = 1.3
                    .B = -0.2
                    .C = -0.3
                    .D = 10.4
                    .ISO226_ELa = 0.933
                    .ISO226_ELb = -0.00105
                    .ISO226_ELT = -1.2
                Case 35
                    .Caption = 3.15 & "k"
                    .NominalCenterFrequency = 3150
                    .A = 1.2
                    .B = -0.4
                    .C = -0.5
                    .D = 11.6
                    .ISO226_ELa = 0.937
                    .ISO226_ELb = -0.00104
                    .ISO226_ELT = -3.6
                Case 36
                    .Caption = 4 & "k"
                    .NominalCenterFrequency = 4000
                    .A = 1
                    .B = -0.7
                    .C = -0.8
                    .D = 11.1
                    .ISO226_ELa = 0.952
                    .ISO226_ELb = -0.00088
                    .ISO226_ELT = -3.9
                Case 37
                    .Caption = 5 & "k"
                    .NominalCenterFrequency = 5000
                    .A = 0.5
                    .B = -1.2
                    .C = -1.3
                    .D = 9.6
                    .ISO226_ELa = 0.974
                    .ISO226_ELb = -0.00055
                    .ISO226_ELT = -1.1
                Case 38
                    .Caption = 6.3 & "k"
                    .NominalCenterFrequency = 6300
                    .A = -0.1
                    .B = -1.9
                    .C = -2
                    .D = 7.6
                    .ISO226_ELa = 1.027
                    .ISO226_ELb = 0.0
                    .ISO226_ELT = 6.6
                Case 39
                    .Caption = 8 & "k"
                    .NominalCenterFrequency = 8000
                    .A = -1.1
                    .B = -2.9
                    .C = -3
                    .D = 5.5
                    .ISO226_ELa = 1.135
                    .ISO226_ELb = 0.00089
                    .ISO226_ELT = 15.3
                Case 40
                    .Caption = 10 & "k"
                    .NominalCenterFrequency = 10000
                    .A = -2.5
                    .B = -4.3
                    .C = -4.4
                    .D = 3.4
                    .ISO226_ELa = 1.266
                    .ISO226_ELb = 0.00211
                    .ISO226_ELT = 16.4
                Case 41
                    .Caption = 12.5 & "k"
                    .NominalCenterFrequency = 12500
                    .A = -4.3
                    .B = -6.1
                    .C = -6.2
                    .D = 1.4
                    .ISO226_ELa = 1.501
                    .ISO226_ELb = 0.00488
                    .ISO226_ELT = 11.6
                Case 42
                    .Caption = 16 & "k"
                    .NominalCenterFrequency = 16000
                    .A = -6.6
                    .B = -8.4
                    .C = -8.5
                    .D = -0.7
                ' Bands 42 and 43 set no ISO226 fields, so those fields stay NaN.
                Case 43
                    .Caption = 20 & "k"
                    .NominalCenterFrequency = 20000
                    .A = -9.3
                    .B = -11.1
                    .C = -11.2
                    .D = -2.7
            End Select
        End With
        Return R
    End Function

End Module
