' Provides shared estimation routines for level conversions: a closed-form directional correction,
' and a table-based conversion of a level measured at 250 m into a radius. The directional
' correction adds a cosine term and an optional sine term of the angle to the shooting direction,
' each shifted by a normalising offset in 10·log10 units. The radius estimate reads one weighting
' row of a shared 4 × 116 table, finds the two neighbouring columns that enclose the level, and
' interpolates the radius row linearly between them. A private loader fills the table on the first
' estimate call, a shared flag guards it, and all later calls reuse it. The angle-independent
' level conversion has two overloads: the first turns an excentricity into cosine coefficients and
' passes them on to the second.
Imports System.Math

''' <summary> Class for (simple) estimations of evaluation functions
''' </summary> 
Public MustInherit Class LevelConversionEstimation
    '***
    '*** ================================================================================================================================================
    '***
    ''' <summary>
    ''' Accuracy of directional correction calculation: Order of Fourier/Legendere development, whose coefficients are defined by assignment
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Const PatternOrder As Integer = 24                             'Number of calculated values Pattern will have Order+1 

    ''' <summary>
    ''' Accuracy of directional correction calculation: Increment of angular value in degrees (More iterative accuracy than practically required)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Const PatternDeltaAngleDegree As Integer = 15                  'Increment of angular values in degrees
    ''' <summary>
    ''' The increment in radians is 15 · π / 180 ≈ 0.2618 and is computed at compile time from the
    ''' degree constant above, so changing PatternDeltaAngleDegree changes this value too.
    ''' Multiplying by PI, a Double, widens the Integer operand, so no integer truncation occurs.
    ''' Twenty-four such increments add up to 360 degrees.
    ''' </summary>
    Private Const PatternDeltaAngle As Double = PatternDeltaAngleDegree * PI / 180 ' Increment of angular values in rad
    '***
    '*** ================================================================================================================================================
    '***
#Region " GetLevelConversionQuatazaBlast from angleIndependent level within Quataza radius  ---------------------------------------------- 01.00.00 "

    ' Schätzen des Pegelverhaltens 
    ' Zu den unterschiedlich gemessenen Pegelverläufen gibt Lenko (Seismic Blast Sciene, Seite 71) ein interessantes Beispiel


    Public Shared Function GetLevelConversionQuatazaBlast(LCX250 As Double,
                                                        Excentricity As Double,
                                                        Distance As Double,
                                                        BarrelElevation As Double,
                                                        FrequencyWeighting As FrequencyWeighting,
                                                        TimeWegting As TimeWeighting) As Double
        '
        Dim CosCoefficients() As Double = EvalCosinusCoeffizientsFromExcentricity(Excentricity)

        ' Overload resolution picks the second GetLevelConversionQuatazaBlast because
        ' CosCoefficients is a Double array. The other five arguments are passed on unchanged and
        ' in the same order, so for equal coefficients both overloads give the same result.
        Return GetLevelConversionQuatazaBlast(LCX250, CosCoefficients, Distance, BarrelElevation, FrequencyWeighting, TimeWegting)

    End Function
    ''' <summary>
    ''' LWEB = f(LX250m, R) for Distance < RWEB for Quataza Blast definition
    ''' </summary>
    ''' <param name="LCX250"></param>
    ''' <param name="CosCoefficients"></param>
    ''' <param name="Distance"></param>
    ''' <param name="BarrelElevation"></param>
    ''' <param name="FrequencyWeighting"></param>
    ''' <param name="TimeWegting"></param>
    ''' <returns></returns>
    Public Shared Function GetLevelConversionQuatazaBlast(LCX250 As Double,
                                                        CosCoefficients() As Double,
                                                        Distance As Double,
                                                        BarrelElevation As Double,
                                                        FrequencyWeighting As FrequencyWeighting,
                                                        TimeWegting As TimeWeighting) As Double
        '
        Throw New NotImplementedException("Diese Funktion ist in der Entwicklung")

    End Function
#End Region
#Region " RWebFromExcentricity ----------------------------------------------------------------------------------------------------- 01.01.00 "
    ' Mit den Werten aus Thuvander wird ganz eindeutig gezeigt,
    ' dass die gemessenen Pegelverläufe umgekehrt eine gute Möglichkeit zur Schätzung der Richtcharakteristik bieten.
    ' Siehe die Darstellung von Thuvander (1987) Fig. 4 biz 7. 

    '' <summary>
    '' The directivity correction Konf is a function of Excentricity, Length, Distance, BarrelElevation, and TimeElevation 
    '' </summary>
    '' <param name="Excentricity"></param>
    '' <returns></returns>
    '' <remarks>
    '' This function is based on values from Lenko, V. A. (2016): Seismic Blast Science: Springer, S. 74ff
    '' From Lenko Eq (2.21) with 2*RC = RTH / 3 = L / 2 * COS(Beta)
    '' </remarks>
    Private Shared Function EvalCosinusCoeffizientsFromExcentricity(ByVal Exentricity As Double) As Double()
        Throw New NotImplementedException("Diese Funktion ist in der Entwicklung")
    End Function
#End Region
#Region " WienerCorrection --------------------------------------------------------------------------------------------------------- 01.01.00 "

    ''' <summary>
    ''' the [Directivity] Weiner correaction [LowerCase: IsoLevel], according Markus Thuvander: A method for estimating the far-field 
    ''' source level of a high-explosive charge, in Journal of Sound and Vibration (1987) 117(2), 303-319.
    ''' Wiener correction of on-site L due to distance from the line in the range of vector field,
    ''' the so-called plane wave approximatrion, can be used till the distance reahes the value R >~ RCRIT :
    ''' Btw, I do the sinus-hyperbolikus fit aginst their values and find 
    ''' BCOEFF = Log(10) / 10 * A
    ''' and use for fit ModelVals(I) = 10 * LOG10(PrevotVals(I) * SINH(BCOEFF * ANG90VALS(I)) / BCOEFF / SINH(ANG90VALS(I)))
    ''' </summary>
    ''' <param name="ExcentricityEPS"></param>
    ''' <param name="AngleInRadRelShootingDirection"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetDirectionCorrectionFromExcentricity(ExcentricityEPS As Double,
                                                                  AngleInRadRelShootingDirection As Double,
                                                                  Optional ExcentricityETA As Double = 0) As Double
        ' Both partial corrections start at 0. A zero excentricity therefore drops its term
        ' entirely and leaves only the other term. With both excentricities 0 (ETA defaults to 0),
        ' the correction is 0 for every angle.
        Dim KonetaA As Double = 0
        Dim KonepsA As Double = 0
        ' HC and HD are scratch values shared by both blocks. The ETA block overwrites them, which
        ' does no harm because KonepsA has already been computed from the EPS values by then.
        Dim HC, HD As Double

        ' This guard is needed because a zero excentricity makes HC 0, and 0 / Sinh(0) is 0 / 0,
        ' which gives NaN and would turn the whole sum into NaN. The test is an exact
        ' floating-point comparison, so any non-zero value, however small, uses the formula. As HC
        ' approaches 0, HC / Sinh(HC) tends to 1 and HD tends to 0, so the result joins the zero
        ' case without a jump.
        If Not ExcentricityEPS = 0 Then ' From own point of view
            ' HC equals ln(10) · EPS / 20, so that e^HC = 10^(EPS / 20) and Sinh(HC) =
            ' (10^(EPS/20) − 10^(−EPS/20)) / 2. Example: EPS = 10 gives HC = 1.1513 and Sinh(HC) =
            ' (3.1623 − 0.3162) / 2 = 1.4230.
            HC = Log(10) / 10 * ExcentricityEPS / 2
            ' HC / Sinh(HC) lies between 0 and 1 for every non-zero HC and is the same for +HC and
            ' −HC, so HD is negative and does not depend on the sign of EPS. Continuing the
            ' example: 1.1513 / 1.4230 = 0.8090, and 10 · log10(0.8090) = −0.920. The offset makes
            ' 10^(KonepsA/10) equal (HC / Sinh HC) · e^(HC·cos θ). Averaged over a sphere with sin
            ' θ weighting, e^(HC·cos θ) has mean Sinh(HC) / HC, so this term's energy mean is
            ' exactly 0 dB.
            HD = 10 * Log10(HC / Sinh(HC))
            ' The cosine term raises the level towards the shooting direction and lowers it away
            ' from it. With EPS = 10 the term is −0.92 + 5 = 4.08 at angle 0, −0.92 at π/2 and
            ' −5.92 at π. A negative EPS leaves HD unchanged and flips the cosine part, so the
            ' maximum moves to π. Cos is periodic, so angles outside 0 to 2π give the same values
            ' as their equivalents inside.
            KonepsA = HD + ExcentricityEPS / 2 * Cos(AngleInRadRelShootingDirection)
        End If

        ' This is the same zero guard as for EPS. Because ExcentricityETA is Optional with default
        ' 0, calls that pass only the first two arguments skip this block, and the result is the
        ' EPS term alone.
        If Not ExcentricityETA = 0 Then
            HC = Log(10) / 10 * ExcentricityETA / 2
            HD = 10 * Log10(HC / Sinh(HC))
            ' This term has the same offset form as the EPS term but uses Sin, so it is largest at
            ' π/2 and reduces to its offset at 0 and π. Example with ETA = 10: −0.92 + 5 = 4.08 at
            ' π/2, −0.92 at 0 and at π, and −5.92 at 3π/2.
            KonetaA = HD + ExcentricityETA / 2 * Sin(AngleInRadRelShootingDirection)
        End If

        ' The two terms are added in the level domain, which corresponds to multiplying their
        ' energy factors. Example with EPS = ETA = 10 at π/4: cos and sin are both 0.7071, each
        ' term is −0.920 + 3.536 = 2.616, and the sum is 5.23.
        Return KonetaA + KonepsA

    End Function

#End Region
#Region " EstimateQuatazaRadiusFromLX250m ------------------------------------------------------------------------------------ 01.01.00 "

    ''' <summary>
    ''' Converts a level measured at 250 m into a radius by linear interpolation in
    ''' Levels250OfQuatazaRadius. Row 0 holds the radius and the row searched is chosen by the
    ''' weighting. Throws for an unweighted request and for a level below the row's first
    ''' column. Returns 0 when no column lies above the level.
    ''' </summary>
    Public Shared Function EstimateQuatazaRadiusFromLX250m(LX250 As Double,
                                                         FrequencyWeighting As FrequencyWeighting) As Double
        ' Annäherung der reduzierten Werte der Weberkürve nach Ettma, Kilian und Berniche (1988) 
        Dim LX250Interval As Integer
        ' These four values hold the levels and radii of the two neighbouring columns found by the
        ' search. They are set only when a column with I > 0 lies above the level. Otherwise they
        ' keep their default of 0 and are never read.
        Dim LX250FromInterval As Double
        Dim LX250ToInterval As Double
        Dim RWebFromInterval As Double
        Dim RWebToInterval As Double
        ' The result stays 0 whenever the loop finds no entry above LX250, which happens when the
        ' level is at or above the row's last entry. It also happens when LX250 is NaN, because
        ' every comparison with NaN is False, so no column ever ends the search.
        Dim RWebEst As Double = 0

        ' Here the name FrequencyWeighting is both the parameter and its enum type, and the member
        ' access refers to the enum constant unspezified, so this compares the argument with it.
        ' The check runs before the table load, so a rejected call neither fills nor reads the
        ' table.
        If Not FrequencyWeighting = FrequencyWeighting.unspezified Then
            ' The enum's underlying integer value becomes the row index directly. Rows 1, 2 and 3
            ' hold the levels listed in the row legend at the table, so the weightings meant for
            ' them must have those values. A value outside 0 to 3 raises IndexOutOfRangeException
            ' at the first array read. A value of 0 would search the radius row itself.
            LX250Interval = FrequencyWeighting
            ' This call runs on every estimate, but the loader's shared flag lets only the first
            ' call write the table. It must come before the loop: an unfilled array is all zeros,
            ' so any positive level would never be below an entry and would fall through to the 0
            ' result.
            ReadLevels250OfQuatazaRadius()
            ' The upper bound, 115, comes from the array shape and not from the number of
            ' columns written. All 116 columns are therefore scanned whether or not
            ' ReadLevels250OfQuatazaRadius filled them.
            For I As Integer = 0 To Levels250OfQuatazaRadius.GetUpperBound(1)
                ' With strict less-than, an entry equal to the level does not stop the search. The
                ' next column stops it, and interpolation then starts exactly at the equal entry
                ' and returns its radius. Example: in row 3, LX250 = 92 passes the 1.01 column
                ' (92.0), stops at 1.11 (92.9), and gives 1.01 + 0 / 0.9 · 0.10 = 1.01.
                If LX250 < Levels250OfQuatazaRadius(LX250Interval, I) Then
                    If I > 0 Then
                        LX250FromInterval = Levels250OfQuatazaRadius(LX250Interval, I - 1)
                        LX250ToInterval = Levels250OfQuatazaRadius(LX250Interval, I)
                        ' The radii are read from row 0 at the same two column indices as the
                        ' levels, so each column must stay aligned across all four rows. Example
                        ' in row 2 with LX250 = 100: the first entry above it is 101.0 at radius
                        ' 1.21, the entry before is 99.7 at 1.11, and the result is 1.11 + 0.3 /
                        ' 1.3 · 0.10 ≈ 1.133.
                        RWebFromInterval = Levels250OfQuatazaRadius(0, I - 1)
                        RWebToInterval = Levels250OfQuatazaRadius(0, I)
                        ' Linear interpolation of radius against level within the bracket.
                        ' Example for row 3, between the columns for radius 1.01 (92.0) and
                        ' 1.11 (92.9): LX250 = 92.45 gives 1.01 + 0.45 / 0.9 * 0.10 = 1.06.
                        ' When the lower column is column 0, whose level is -infinity in rows
                        ' 1 to 3, both numerator and denominator are infinite. Infinity
                        ' divided by infinity is NaN, so a level below the column-1 entry of
                        ' those rows returns NaN rather than throwing.
                        RWebEst = RWebFromInterval + (LX250 - LX250FromInterval) / (LX250ToInterval - LX250FromInterval) * (RWebToInterval - RWebFromInterval)
                    Else
                        ' This is a plain System.Exception, the same type thrown for an
                        ' unspecified weighting. Callers can tell the two cases apart only by
                        ' their German message text, not by catching a more specific type.
                        Throw New Exception("Der Pegel ist zu klein, um eine Schätzung des Weberradius abzugeben!")
                    End If
                    ' The loop scans from column 0 upward, and the first column whose entry
                    ' exceeds the level fixes the bracket. Exit For leaves all later columns
                    ' unread, so the result depends on the order of the table's columns, not on a
                    ' search for the closest value.
                    Exit For
                End If
            Next
        Else
            Throw New Exception("Ohne Frequenzbewertung ist eine Schätzung des Weberradius nicht möglich!")
        End If
        Return RWebEst

        ' Lineare Interpolation zwischen Eckwerten des tabellierten Weberradius 
        ' Aufgrund der etwas aufwendigen Datenimplementierung erfolgt hier nur die Funktion Interpolation, um zunächst das Konzept sowie die erforderliche Genauigkeit 
        '   für die Rohfassungsrechnung der Lärmkarte anhand des ALG zu untersuchen

    End Function


#End Region
#Region " ReadLevels250OfQuatazaRadius() working -------------------------------------------------------------------------------------- 01.00.00 "
    ''' <summary>       : Values of Weberradius (inverse Conversion of rLFmax (rLFmax(RWEB)
    ''' </summary>      :
    Private Shared Levels250OfQuatazaRadius As Double(,) = New Double(3, 115) {}
    ' Ursprung unbekannt, jedoch in Sachen Werten des Weberradieus und Spannung gemäß Weberkurve leider nicht eindeutig
    '                                          {k{.},r}
    ' Erste Ziffer:        0 Weberradius 
    '                      1 unbewerteter SEL
    '                      2 A-bewerteter SEL
    '                      3 C-bewerteter SEL

    Private Shared HaveReadLevels250OfQuatazaRadius As Boolean = False
    ''' <summary>
    ''' Fills Levels250OfQuatazaRadius one column per block. Each block advances CountR to the next
    ''' column, resets Pointer to 0, and writes row 0 (the radius) and then rows 1, 2 and 3, in that
    ''' order. The first array index is therefore the row and the second the column, matching the
    ''' reads in EstimateQuatazaRadiusFromLX250m. Both the array and the flag are Shared, and
    ''' nothing else in this class writes to the array, so the values persist for all callers.
    ''' </summary>
    Private Shared Sub ReadLevels250OfQuatazaRadius()
        ' Once the flag is set, later calls skip the entire body and return at once. The flag is
        ' set only after the final column has been written.
        If Not HaveReadLevels250OfQuatazaRadius Then

            ' CountR starts at −1 so that the increment opening the first block yields column 0.
            ' The starting value of Pointer does not matter, because every block resets it to 0
            ' before writing.
            Dim CountR As Integer = -1
            Dim Pointer As Integer = 0

            ' This block pattern repeats 116 times, for columns 0 to 115. A 117th block would
            ' advance CountR to 116 and raise IndexOutOfRangeException, because the array's upper
            ' bounds are (3, 115).
            CountR = CountR + 1
            Pointer = 0
            ' Column 0 is the radius-0 anchor. Its level of -infinity in rows 1 to 3 lies
            ' below every finite level, so for those rows the I = 0 exception in
            ' EstimateQuatazaRadiusFromLX250m cannot be reached with a finite level.
            Levels250OfQuatazaRadius(Pointer, CountR) = 0
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = Double.NegativeInfinity
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = Double.NegativeInfinity
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = Double.NegativeInfinity

            ' This is column 1, radius 0.01. From here to column 51 (radius 0.51) the radius grows
            ' in steps of 0.01. Example in row 1 with LX250 = 30: this column's 24.5 is below it,
            ' column 2's 39.8 is above it, and the result is 0.01 + 5.5 / 15.3 · 0.01 ≈ 0.0136.
            ' Over this step, 1 dB of level changes the estimate by only about 0.00065.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 24.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 23.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 25.6

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.02
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 39.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 39.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 40.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.03
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 47.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 47.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 48.7

            ' This is column 4, radius 0.04. Example in row 3 with LX250 = 50: the first row-3
            ' entry above 50 is 53.8 here, the entry before is 48.7 at 0.03, and the result is
            ' 0.03 + 1.3 / 5.1 · 0.01 ≈ 0.0325.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.04
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 52.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 52.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 53.8

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.05
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 56.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 56
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 57.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.06
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 59.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 58.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 60.2

            ' This is column 7, radius 0.07. Example in row 1 with LX250 = 60: column 6 holds
            ' 59.2, below the level, and this column holds 61.5, above it, so the result is 0.06 +
            ' 0.8 / 2.3 · 0.01 ≈ 0.0635.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.07
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 61.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 61.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 62.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.08
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 63.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 63.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 64.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.09
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 65.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 64.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 65.8

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 6.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 67.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.11
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 67.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 67.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 68.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.12
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 69
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 68.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 69.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.13
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 70
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 69.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 70.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.14
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 71
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 70.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 71.3

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.15
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 71.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 71.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 72.1

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.16
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 72.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 72.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 72.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.17
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 73.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 73.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 73.6

            ' This is column 18, radius 0.18. It is the first column whose row-3 entry (74.2) is
            ' lower than its row-1 entry (74.3); every earlier column has the row-3 entry higher,
            ' for example 25.6 against 24.5 at radius 0.01. The same level can therefore map to
            ' different radii depending on the weighting row chosen.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.18
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 74.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 74.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 74.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.19
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 75
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 74.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 74.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 5.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 75.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.21
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 76.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 76.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 76

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.22
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 77
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 76.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 76.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.23
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 77.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 77.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 77

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.24
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 78.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 78
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 77.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.25
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 78.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 78.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 77.9

            ' This is column 26, radius 0.26. Example in row 3 with LX250 = 78: the 77.9 at 0.25
            ' is not above 78, so the search stops here at 78.3 and returns 0.25 + 0.1 / 0.4 ·
            ' 0.01 = 0.2525.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.26
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 79.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 79.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 78.3

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.27
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 79.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 79.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 78.7

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.28
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 80.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 80.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 79.1

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.29
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 80.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 80.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 79.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 0
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 79.8

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.31
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 81.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 81.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 80.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.32
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 82.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 81.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 80.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.33
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 82.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 82.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 80.8

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.34
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 82.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 82.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 81.1

            ' This is column 35, radius 0.35. Example in row 2 with LX250 = 83: column 34 holds
            ' 82.8 and this column holds 83.2, so the result is 0.34 + 0.2 / 0.4 · 0.01 = 0.345.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.35
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 83.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 83.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 81.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.36
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 83.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 83.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 81.7

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.37
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 82

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.38
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 82.3

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.39
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 82.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 5.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 82.8

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.41
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 85.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 85.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 83.1

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.42
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 85.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 85.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 83.3

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.43
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 86.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 86.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 83.6

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.44
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 86.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 86.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 83.8

            ' This is column 45, radius 0.45. Here row 3 rises by only 0.2 per 0.01 of radius
            ' (83.8 to 84.0), so a 0.1 shift in level moves the estimate by 0.005, far more than
            ' in the first columns.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.45
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 86.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 86.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.46
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 87.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 87.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.47
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 87.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 87.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.48
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 87.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 87.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84.7

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.49
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 88.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 88
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 84.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 8.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 85.1

            ' This is column 51, radius 0.51, the last column with a step of 0.01. The next block
            ' jumps to 0.56.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 88.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 88.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 85.3

            ' This is column 52, radius 0.56. From here to column 61 (radius 1.01) the step is
            ' 0.05. Example in row 3 with LX250 = 86.0: column 51 holds 85.3 and this column holds
            ' 86.2, so the result is 0.51 + 0.7 / 0.9 · 0.05 ≈ 0.549.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.56
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 90.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 89.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 86.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.61
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 91.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 91.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 87.1

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.66
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 92.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 92.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 87.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.71
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 93.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 93.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 88.6

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.76
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 94.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 94.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 89.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.81
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 95.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 95.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 89.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.86
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 96.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 96.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 90.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.91
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 97.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 96.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 91

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 0.96
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 98.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 97.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 91.5

            ' This is column 61, radius 1.01, the last column with a step of 0.05.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 98.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 98.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 92

            ' This is column 62, radius 1.11. From here to column 81 (radius 3.01) the step is
            ' 0.1.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.11
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 100.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 99.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 92.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.21
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 101.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 101
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 93.7

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.31
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 102.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 102.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 94.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.41
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 103.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 103.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 95.1

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 104.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 104
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 95.8

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.61
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 105.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 104.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 96.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.71
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 106.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 105.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 96.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.81
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 107.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 106.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 97.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 1.91
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 108.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 107.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 97.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 108.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 107.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 98.4

            ' This is column 72, radius 2.11. Example in row 2 with LX250 = 108: column 71 holds
            ' 107.9 and this column holds 108.5, so the result is 2.01 + 0.1 / 0.6 · 0.1 ≈ 2.027.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.11
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 109.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 108.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 98.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.21
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 110.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 109.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 99.3

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.31
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 110.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 109.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 99.7

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.41
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 111.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 110.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 100.1

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 112.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 110.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 100.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.61
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 112.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 111.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 100.8

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.71
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 113.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 111.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 101.1

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.81
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 113.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 112.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 101.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 2.91
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 114.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 112.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 101.8

            ' This is column 81, radius 3.01, the last column with a step of 0.1.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 3.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 114.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 113.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 102.1

            ' This is column 82, radius 3.51. From here to column 114 (radius 19.51) the step is
            ' 0.5. Example in row 3 with LX250 = 103: column 81 holds 102.1 and this column holds
            ' 103.4, so the result is 3.01 + 0.9 / 1.3 · 0.5 ≈ 3.356.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 3.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 117
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 115
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 103.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 4.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 118.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 116.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 104.6

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 4.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 120.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 118
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 105.7

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 5.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 122
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 119.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 106.6

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 5.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 123.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 120.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 107.4

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 6.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 124.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 121.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 108.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 6.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 125.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 122.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 108.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 7.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 126.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 123
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 109.5

            ' This is column 89, radius 7.51. Example in row 3 with LX250 = 110: column 88 holds
            ' 109.5 and this column holds 110.1, so the result is 7.01 + 0.5 / 0.6 · 0.5 ≈ 7.427.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 7.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 127.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 123.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 110.1

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 8.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 128.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 124.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 110.7

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 8.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 129.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 125.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 111.2

            ' This is column 92, radius 9.01. Example in row 1 with LX250 = 130: column 91 holds
            ' 129.5 and this column holds 130.3, so the result is 8.51 + 0.5 / 0.8 · 0.5 = 8.8225.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 9.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 130.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 125.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 111.7

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 9.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 131
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 126.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 112.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 10.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 131.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 126.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 112.6

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 10.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 132.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 127.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 113.1

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 11.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 133
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 127.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 113.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 11.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 133.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 128.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 113.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 12.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 134.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 128.7
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 114.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 12.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 134.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 129.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 114.6

            ' This is column 100, radius 13.01, where row 1 (135.3) and row 3 (114.9) differ by
            ' 20.4. A level of 115 therefore gives very different radii per row. Row 3 brackets it
            ' between 114.9 and 115.3 here and at 13.51, which gives 13.01 + 0.1 / 0.4 · 0.5 =
            ' 13.135. Row 1 brackets it between 114.7 at 3.01 and 117 at 3.51, which gives about
            ' 3.075.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 13.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 135.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 129.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 114.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 13.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 135.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 129.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 115.3

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 14.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 136.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 130.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 115.6

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 14.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 136.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 130.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 115.9

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 15.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 137.3
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 130.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 116.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 15.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 137.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 131.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 116.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 16.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 138.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 131.5
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 116.7

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 16.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 138.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 131.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 117

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 17.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 139
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 132.1
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 117.3

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 17.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 139.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 132.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 117.5

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 18.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 139.8
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 132.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 117.8

            ' This is column 111, radius 18.51. Row 1 rises only from 139.8 to 140.2 over this 0.5
            ' step, so a 0.1 shift in level moves the estimate by 0.125, about 1.25 per unit of
            ' level, against about 0.00065 per unit between columns 1 and 2.
            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 18.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 140.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 132.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 118

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 19.01
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 140.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 133.2
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 118.2

            CountR = CountR + 1
            Pointer = 0
            Levels250OfQuatazaRadius(Pointer, CountR) = 19.51
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 140.9
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 133.4
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 118.5

            CountR = CountR + 1
            Pointer = 0
            ' This is the final column, index 115, which equals GetUpperBound(1). Its radius
            ' step is 0.49, not 0.5. Levels at or above its entries make
            ' EstimateQuatazaRadiusFromLX250m return 0.
            Levels250OfQuatazaRadius(Pointer, CountR) = 20
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 141.3
            Pointer = Pointer + 1
            ' In this final column the radius step is 0.49. Example in row 2 with LX250 = 133.5:
            ' column 114 holds 133.4 and this column holds 133.6, so the result is 19.51 + 0.1 /
            ' 0.2 · 0.49 = 19.755.
            Levels250OfQuatazaRadius(Pointer, CountR) = 133.6
            Pointer = Pointer + 1
            Levels250OfQuatazaRadius(Pointer, CountR) = 118.7

            ' The flag is set only after every column has been written. A call that starts after
            ' this assignment finds the flag set and writes nothing, and nothing in this class
            ' resets the flag or the array.
            HaveReadLevels250OfQuatazaRadius = True
        End If
    End Sub
#End Region
End Class
