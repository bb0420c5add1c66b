Imports System.Math
Imports Elribex.Foundation.Cartographics.CoordinateTransformation


Public MustInherit Class Cartographics


    Protected Const UTMValidLetters As String = "ABCDEFGHJKLMNPQRSTUVWXYZ"

    ''' <summary>
    '''   <para xml:lang="de">
    ''' Liefert die Ordnungs-Nummer der UTM-Zone (31..61) aus der Längenangabe eines Ortes in Grad
    ''' bezogen auf den Ost-Meridian.
    ''' </para>
    '''   <para xml:lang="en">
    ''' Delivers the ordinal number of UTM-Zone (31..61) from the length-declaration of a location in degree
    ''' related to East-meridian.
    ''' </para>
    ''' </summary>
    ''' <param name="LongitudeInDegreeEast" xml:lang="en">
    ''' Length-declaration of location related to East-meridian
    ''' </param>
    ''' <param name="LongitudeInDegreeEast" xml:lang="de">
    ''' Längen-Angabe des zu bewertenden Ortes bezogen auf den Ost-Meridian in Grad
    ''' </param>
    ''' <returns xml:lang="de">Nummer der UTM-Zone (31..61)</returns>
    ''' <returns xml:lang="en">Number of UTM-Zone (31..61)</returns>
    Public Shared Function GetUTMZone(ByVal LongitudeInDegreeEast As Double) As Integer

        ' The result is Floor(longitude / 6) + 31 after wrapping to -180..180: 9.5° gives 32,
        ' -3° gives 30, -180° gives 1 and exactly 180° gives 61. Western longitudes therefore
        ' return 1 to 30.
        Dim inttmp As Integer
        Dim dbltmp As Double

        dbltmp = LongitudeInDegreeEast
        If dbltmp > 180 Then
            Do
                dbltmp -= 360
            Loop While dbltmp > 180
        End If
        If dbltmp < -180 Then
            Do
                dbltmp += 360
            Loop While dbltmp < -180
        End If

        ' Floor rather than truncation keeps negative longitudes in the zone to the west. CDec
        ' throws OverflowException for NaN.
        inttmp = Convert.ToInt32(Math.Floor(CDec(dbltmp / 6)))
        inttmp = 31 + inttmp

        Return inttmp

    End Function

    ''' <summary>
    '''   <para xml:lang="de">
    ''' Transformation der Kardinal-Richtung nach der Zeigerstellung auf der Uhr 
    ''' in Grad zur bogenmässigen (mathematischen) Richtung gegenüber der Ost-Richtung (S56l) in Grad.
    ''' </para>
    '''   <para xml:lang="en">
    ''' Transformation of the cardinal direction - corresponding to the pointer-assignment on a watch - 
    ''' in degree to the track-related (mathematical) direction in comparison to the east direction (S56l) in degree.
    ''' </para>
    ''' </summary>
    ''' <param name="CardinalDirectionInDegree" xml:lang="en">
    ''' Cardinal Direction in Degree
    ''' </param>
    ''' <param name="CardinalDirectionInDegree" xml:lang="de">
    ''' Kardinal-Richtung in Grad
    ''' </param>
    ''' <returns xml:lang="de">Mathematische Richtung in Grad</returns>
    ''' <returns xml:lang="en">Math.Direction in degree</returns>
    Public Shared Function GetMathDirectionReEastIsZeroInDegreeFromCardinalDirection(ByVal CardinalDirectionInDegree As Double) As Double

        ' The bearing runs clockwise from north and the result anticlockwise from east. The
        ' input is first wrapped into 0..360, with both ends kept as they are.
        Dim a As Double = CardinalDirectionInDegree
        Dim o As Double

        ' 1. Schritt: Ganzkreisankuerzung
        While a > 360.0
            a -= 360.0
        End While
        While a < 0.0
            a += 360.0
        End While

        '2. Schritt: Durchrechnung nach Quadrant
        Select Case a
            ' Select Case takes the first matching range, so 90, 180 and 270 fall in the
            ' earlier case. Results lie in 0..<360: bearing 0 gives 90, 90 gives 0, 135 gives
            ' 315 and 360 gives 90.
            Case 0.0 To 90.0
                o = 90.0 - a
            Case 90.0 To 180.0
                o = 450.0 - a
            Case 180.0 To 270.0
                o = 450.0 - a
            Case 270.0 To 360.0
                o = 450.0 - a
        End Select

        GetMathDirectionReEastIsZeroInDegreeFromCardinalDirection = o

    End Function

    ''' <summary>
    '''   <para xml:lang="de">
    ''' Transformation der Kardinal-Richtung nach der Zeigerstellung auf der Uhr 
    ''' in Grad zur bogenmäßigen (mathematischen) Richtung gegenüber der Ost-Richtung (S56l) in Rad.
    ''' </para>
    '''   <para xml:lang="en">
    ''' Transformation of the cardinal direction - corresponding to the pointer-assignment on a watch - 
    ''' in degree to the track-related (mathematical) direction in comparison to the east direction (S56l) in rad.
    ''' </para>
    ''' </summary>
    ''' <param name="CardinalDirectionInDegree" xml:lang="en">
    ''' Cardinal Direction in Degree
    ''' </param>
    ''' <param name="CardinalDirectionInDegree" xml:lang="de">
    ''' Kardinal-Richtung in Grad
    ''' </param>
    ''' <returns xml:lang="de">Mathematische Richtung in Rad</returns>
    ''' <returns xml:lang="en">Math.Direction in Rad</returns>
    Public Shared Function GetMathDirectionReEastIsZeroInRadFromCardinalDirection(ByVal CardinalDirectionInDegree As Double) As Double
        Dim deg As Double = GetMathDirectionReEastIsZeroInDegreeFromCardinalDirection(CardinalDirectionInDegree)
        Return deg / 180.0 * PI
    End Function


    ''' <summary>
    ''' Umrechnung der Zielrichtung
    ''' Gibt den Winkel zwischen der Differenz aus 
    ''' gerichteter Linie (Angabe in Grad)
    ''' und Ablenkwinkel (Angabe in Grad)
    ''' Der Rückgabewert ist eine Angabe in Grad.
    ''' </summary>
    Public Shared Function GetCardinalDifferenzAngleInDegree(ByVal AngleInDegree As Double, ByVal DeviationAngleInDegreee As Double, ByVal ToTheRight As Boolean) As Double

        ' Expects both angles in 0..<360. To the right it measures clockwise from
        ' AngleInDegree to the deviation, otherwise anticlockwise: 350 to 10 gives 20 to the
        ' right, and 10 to 350 gives 20 to the left. Equal angles give 0 to the right but 360
        ' to the left.
        Dim w As Double = 0

        If ToTheRight Then
            If DeviationAngleInDegreee >= AngleInDegree Then
                w = DeviationAngleInDegreee - AngleInDegree
            Else
                DeviationAngleInDegreee += 360
                w = DeviationAngleInDegreee - AngleInDegree
            End If
        Else
            If DeviationAngleInDegreee >= AngleInDegree Then
                DeviationAngleInDegreee -= 360
                w = Abs(AngleInDegree - DeviationAngleInDegreee)
            Else
                w = Abs(AngleInDegree - DeviationAngleInDegreee)
            End If
        End If

        Return w

    End Function

    Public Shared Function GetCardinalDirectionInDegree(ByVal AngleInDegree As Double) As Double
        ' Goes through radians, so results carry floating-point rounding from the PI
        ' conversions.
        Return GetCardinalDirectionInRad(AngleInDegree / 180.0 * PI) * 180.0 / PI
    End Function

    ''' <summary>
    ''' This is the inverse of the cardinal-to-math conversion: math 0 (east) gives 0.5·PI,
    ''' 0.5·PI gives 0, and PI gives 1.5·PI. The input is wrapped into 0..2·PI first.
    ''' </summary>
    Public Shared Function GetCardinalDirectionInRad(ByVal AngleInRad As Double) As Double
        Dim a As Double = AngleInRad
        Dim k As Double

        ' 1.Schritt: GANZKREIS-Ankuerzung
        While a > 2.0 * PI
            a -= 2.0 * PI
        End While
        While a < 0.0
            a += 2.0 * PI
        End While

        ' 2. Schritt: Kardinal-Richtung berechnen
        Select Case a
            ' At the shared boundaries the earlier case wins.
            Case 0.0 To 0.5 * PI
                k = PI * 0.5 - a
            Case 0.5 * PI To PI
                k = PI * 2 - (a - PI * 0.5)
            Case PI To 1.5 * PI
                k = PI * 1 + (1.5 * PI - a)
            Case Else
                k = PI * 2 - a + PI * 0.5
        End Select

        If k > 2 * PI Then
            k -= 2 * PI
        End If

        Return k
    End Function

    ''' <summary>
    '''   <para xml:lang="de">
    ''' Inverse Richtung in Grad zu einer gelegenen Kardinal-Richtung in Grad.
    ''' </para>
    '''   <para xml:lang="en">
    ''' Inverse direction in degree to a opposite cardinal direction in degree.
    ''' </para>
    ''' </summary>
    Public Shared Function GetInversCardinalDirection(ByVal CardinalDirectionInDegree As Double) As Double
        ' Wraps only once, so inputs in 0..<360 stay in that range: 270 gives 90 and 90 gives
        ' 270. Values outside it may come back outside.
        Dim k As Double = CardinalDirectionInDegree + 180.0
        If k >= 360.0 Then k -= 360.0
        Return k
    End Function


    ''' <summary>
    '''   <para xml:lang="de">
    ''' ermittelt die UTM-Banddefinition zu einer Punktangabe.
    ''' </para>
    '''   <para xml:lang="en">
    ''' Determine the UTM-Band-Definition for a Point-Declaration.
    ''' </para>
    ''' </summary>
    ''' <param name="Point" xml:lang="de">Punktangabe auf Geodaesie-Basis.</param>
    ''' <param name="Point" xml:lang="en">Point-declaration on geodetic base.</param>
    ''' <returns xml:lang="de">Banddefinition</returns>
    ''' <returns xml:lang="en">Band-definition</returns>
    ''' <remarks>Für Antarktis und Arktis wird der Leerstring zurückgegeben.</remarks>
    Public Shared Function GetUTMBand(ByVal Point As GeodeticPoint) As String

        Dim tmpi As Integer
        ' This is an index into UTMValidLetters, Int((lat + 80) / 8) + 3, e.g. 50° gives 16 +
        ' 3 = 19, the letter U, and -80° gives 3, the letter C.
        tmpi = CInt(Int((Point.Lat + 80.0) / 8.0)) + 3     '   Korrekur der Band-Auswahl Südpol
        ' From 80° to 84° the formula gives 23 (Y), so stepping back to 22 stretches band X
        ' over 72° to 84°.
        If tmpi = 23 And Point.Lat <= 84.0 Then        '   für höhere Positions
            tmpi -= 1
        End If
        ' Indexes 3 to 22 are bands C to X, so below -80° or above 84° the result is empty.
        If tmpi > 2 And tmpi <= 22 Then
            Return Mid(UTMValidLetters, tmpi, 1)
        Else
            Return String.Empty
        End If
    End Function


    ''' <summary>
    '''   <para xml:lang="de">
    ''' Liefert das UTM-Quadrat des Punktes auf der Ebene in der aktuellen Zone
    ''' </para>
    '''   <para xml:lang="en">
    ''' Delivers the UTM-Square for the point in the actual zone on the plain
    ''' </para>
    ''' </summary>
    ''' <param name="Point" xml:lang="en">
    ''' Declaration of a point in the further calculated zone and the defined plain
    ''' </param>
    ''' <param name="Point" xml:lang="de">
    ''' Angabe des Punktes in der weiter berechneten Zone und in der statt gefundenen Ebene
    ''' </param>
    ''' <returns xml:lang="de">UTM-Quadrat des Punktes</returns>
    ''' <returns xml:lang="en">UTM-Square of Point</returns>
    Public Shared Function GetUTMQuadrat(ByVal Point As PlanePoint) As String

        ' The column letter is set (Zone + 2) Mod 3 times 8 plus the 100 km easting digit,
        ' e.g. zone 32 with easting 450000 gives 1 × 8 + 4 = 12, the letter M.
        Dim Qla, Qlo As String
        Qla = String.Empty
        Qlo = String.Empty
        Dim fak As Integer

        '    offset
        fak = (Point.Zone + 2) Mod 3
        '   EBENE - LETTER
        Dim zae As Integer
        zae = CInt(Int(Point.Easting / 100000))
        fak = (fak * 8) + zae
        ' Outside 1 to 24 the column letter stays empty.
        If fak > 0 And fak <= Len(UTMValidLetters) Then Qla = Mid(UTMValidLetters, fak, 1)
        '   Nördln. - LETTER
        zae = CInt(Int(Point.Northing / 100000))

        ' Row letters cycle through the first 20 letters (A to V), and even zones start five
        ' rows later.
        If Point.Zone Mod 2 = 0 Then
            fak = (zae + 5) Mod 20
        Else
            fak = zae Mod 20
        End If
        ' VB Mod keeps the sign of the dividend, so a negative northing gives a negative
        ' remainder, and adding 20 wraps it into 0 to 19.
        If fak < 0 Then fak = fak + 20
        fak += 1
        If fak > 0 And fak <= 20 Then
            Qlo = Mid(UTMValidLetters, fak, 1)
        End If
        ' Either letter can be empty, so the result may be shorter than two characters.
        Return Qla + Qlo

    End Function

    Public Shared Function GetUTMZone(ByVal UTMMessage As String, Optional ByVal SkipValidityCheck As Boolean = False) As Integer
        ' ermittelt die UTM-Zone aus dem UTM-Code
        ' bzw.die ZBQ-Bezeichnung

        Dim ok As Boolean = True
        ' Each string getter here validates the full reference unless SkipValidityCheck is
        ' True, and returns -1 or an empty string on failure or on any exception.
        If Not SkipValidityCheck Then
            ok = CoordinateTransformation.CoordinateSystems.IsValidUTMREF(UTMMessage)
        End If

        Try
            If ok Then
                ' Val reads the leading digits, e.g. "32UMV1234" gives 32.
                Return Val(UTMMessage)
            Else
                Return -1
            End If
        Catch
            Return -1
        End Try

    End Function

    Public Shared Function GetUTMBand(ByVal UTMMessage As String, Optional ByVal SkipValidityCheck As Boolean = False) As String

        Dim ok As Boolean = True
        If Not SkipValidityCheck Then
            ok = CoordinateTransformation.CoordinateSystems.IsValidUTMREF(UTMMessage)
        End If

        Try
            If ok Then
                Dim i As Integer
                ' Mid is 1-based, and a numeric second character means a two-digit zone, so
                ' the band is at position 3, otherwise at position 2.
                If IsNumeric(Mid(UTMMessage, 2, 1)) Then
                    i = 2
                Else
                    i = 1
                End If
                Return Mid(UTMMessage, i + 1, 1)
            Else
                Return String.Empty
            End If
        Catch
            Return String.Empty
        End Try

    End Function

    Public Shared Function GetUTMSquare(ByVal UTMMessage As String, Optional ByVal SkipValidityCheck As Boolean = False) As String
        ' ermittelt ein UTM|REF-Quadrat aus der UTM-REF
        ' bzw.die ZBQ-Bezeichnung

        Dim ok As Boolean = True
        If Not SkipValidityCheck Then
            ok = CoordinateTransformation.CoordinateSystems.IsValidUTMREF(UTMMessage)
        End If

        Try
            If ok Then
                Dim i As Integer
                If IsNumeric(Mid(UTMMessage, 2, 1)) Then
                    i = 2
                Else
                    i = 1
                End If
                Return Mid(UTMMessage, i + 2, 2)
            Else
                Return String.Empty
            End If
        Catch
            Return String.Empty
        End Try

    End Function

    Public Shared Function GetUTMValueString(ByVal UTMMessage As String, Optional ByVal SkipValidityCheck As Boolean = False) As String
        ' ermittelt den Gesamtstring als Bestandteil der UTM-Message,
        ' also ohne ZBQ ab der ersten Nullstelle

        Dim ok As Boolean = True
        If Not SkipValidityCheck Then
            ok = CoordinateTransformation.CoordinateSystems.IsValidUTMREF(UTMMessage)
        End If

        Try
            If ok Then
                ' The digits start after the zone, band and two square letters: at position 6
                ' for "32UMV1234" and 5 for "4QFJ1234".
                If IsNumeric(Left(UTMMessage, 2)) Then
                    Return Mid(UTMMessage, 6)
                Else
                    Return Mid(UTMMessage, 5)
                End If
            Else
                Return String.Empty
            End If
        Catch
            Return String.Empty
        End Try

    End Function

    Public Shared Function GetGridRefNorthing(ByVal UTMMessage As String, Optional ByVal SkipValidityCheck As Boolean = False) As Double
        ' Ausgabewert in Metern
        ' extrahiert die UTM-Northing aus der UTM-REF-Angabe als Gridreferenz mit allen Nullstellen
        ' ohne Zone und Band und Quadrat

        Dim ok As Boolean = True
        If Not SkipValidityCheck Then
            ok = CoordinateTransformation.CoordinateSystems.IsValidUTMREF(UTMMessage)
        End If

        Try
            If ok Then
                Dim s As String = GetUTMValueString(UTMMessage, True)
                ' The second half is the northing, and with an odd digit count the extra digit
                ' falls to this half, e.g. "12345" gives "345".
                s = Mid(s, Len(s) \ 2 + 1)
                ' Scales to metres within the square: "3456" gives 3456 × 10 = 34560 m.
                Return Double.Parse(s) * 10 ^ (5 - Len(s))
            Else
                Return -1
            End If
        Catch
            Return -1
        End Try

    End Function

    Public Shared Function GetGridRefEasting(ByVal UTMMessage As String, Optional ByVal SkipValidityCheck As Boolean = False) As Double
        ' Ausgabewert in Metern
        ' extrahiert die UTM-Easting aus der UTM-REF-Angabe als Gridref mit allen Nullstellen
        ' ohne Zone und Band und Quadrat

        Dim ok As Boolean = True
        If Not SkipValidityCheck Then
            ok = CoordinateTransformation.CoordinateSystems.IsValidUTMREF(UTMMessage)
        End If

        Try
            If ok Then
                Dim s As String = GetUTMValueString(UTMMessage, True)
                ' The first half is the easting, Len \ 2 digits, which matches the split in
                ' GetGridRefNorthing.
                s = Left(s, Len(s) \ 2)
                Return Double.Parse(s) * 10 ^ (5 - Len(s))
            Else
                Return -1
            End If
        Catch
            Return -1
        End Try

    End Function

    Public Shared Function GetUTMOrigin(ByVal UTMMessage As String, Optional ByVal SkipValidityCheck As Boolean = False) As String


        Dim ok As Boolean = True
        If Not SkipValidityCheck Then
            ok = CoordinateTransformation.CoordinateSystems.IsValidUTMREF(UTMMessage)
        End If

        If ok Then
            ' The inner getters run the validity check again regardless of SkipValidityCheck.
            ' The result is the square origin, e.g. "32UMV00".
            Return Format(GetUTMZone(UTMMessage), "0") & GetUTMBand(UTMMessage) & GetUTMSquare(UTMMessage) & "00"
        Else
            Return String.Empty
        End If

    End Function

End Class
