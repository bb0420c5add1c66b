Imports System.IO

Partial Public Class Chart

    ''' <summary>
    ''' Reads the text header (*.chh, *.teh) into myChartHeader. The header holds one "KEY = value"
    ''' per line, each line ended by a carriage return, grouped under the topics [GENERAL],
    ''' [GEODETIC], [TRANSFORM], [BOUNDING], [COLOR] and [LEGEND]. List values are written with
    ''' their index from 0 in brackets after the key, e.g. "LC(2) = 0.5" or "R(15) = 255". Bounding
    ''' longitudes and latitudes are DDDMMSS.ss texts and are stored in degrees (GetValueInDegree).
    ''' A key missing in the file leaves its value at 0 or "".
    ''' </summary>
    Private Sub InitChartHeader()
        ' The whole file is read once, so every GetPcMapDataValue call below searches the same
        ' string. Encoding.Default decides how non-ASCII bytes in the header are read, and its
        ' code page depends on the platform.
        Dim PcMapData As String = File.ReadAllText(myHeaderFileName, System.Text.Encoding.Default)

        With myChartHeader.General
            .CHID = GetPcMapDataValue(PcMapData, "[GENERAL]", "CHID")
            .DFOR = GetPcMapDataValue(PcMapData, "[GENERAL]", "DFOR")
            .COMP = GetPcMapDataValue(PcMapData, "[GENERAL]", "COMP")
            ' Val reads only the leading number and ignores the rest, so " 12 px" gives 12. A
            ' missing key or an empty value gives 0. Val always takes "." as the decimal point,
            ' whatever the culture. CInt then rounds half to even, so "2.5" becomes 2.
            .TIWE = CInt(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "TIWE")))
            .TINS = CInt(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "TINS")))
            .COLS = CInt(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "COLS")))
            .ROWS = CInt(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "ROWS")))
            .SPXV = CInt(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "SPXV")))
            ' CByte throws OverflowException outside 0..255, so RODI = 300 fails the whole read.
            ' CShort (RESO, RESC, RESR, NOLV) fails in the same way outside -32768..32767.
            .RODI = CByte(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "RODI")))
            .RESO = CShort(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "RESO")))
            .SCAL = CInt(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "SCAL")))
            .LVNO = CInt(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "LVNO")))
            ' Fills LV(0) to LV(LVNO - 1), so LV must have at least LVNO slots. An LVNO of 0 or
            ' less reads nothing.
            For i As Integer = 0 To .LVNO - 1
                ' The key is built from the loop index, so i = 2 looks up "LV(2)".
                .LV(i) = GetPcMapDataValue(PcMapData, "[GENERAL]", "LV(" & i & ")")
            Next
            .TEID = GetPcMapDataValue(PcMapData, "[GENERAL]", "TEID")
            .RESC = CShort(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "RESC")))
            .RESR = CShort(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "RESR")))
            .UNRS = GetPcMapDataValue(PcMapData, "[GENERAL]", "UNRS")
            .NOLV = CShort(Val(GetPcMapDataValue(PcMapData, "[GENERAL]", "NOLV")))
        End With

        With myChartHeader.Geodetic
            .ELLI = GetPcMapDataValue(PcMapData, "[GEODETIC]", "ELLI")
            .GDAT = GetPcMapDataValue(PcMapData, "[GEODETIC]", "GDAT")
            .PROJ = GetPcMapDataValue(PcMapData, "[GEODETIC]", "PROJ")
            .PRNO = CInt(Val(GetPcMapDataValue(PcMapData, "[GEODETIC]", "PRNO")))
            ' These coefficients go to Geodetic.PR, which is a different array from Transform.PR
            ' filled further down.
            For i As Integer = 0 To .PRNO - 1
                .PR(i) = Val(GetPcMapDataValue(PcMapData, "[GEODETIC]", "PR(" & i & ")"))
            Next
        End With

        ' Each of the four coefficient sets is a method text followed by a count and a list. A
        ' count is read before its list, because the loop bound comes from it.
        With myChartHeader.Transform
            .MECL = GetPcMapDataValue(PcMapData, "[TRANSFORM]", "MECL")
            .NCCL = CInt(Val(GetPcMapDataValue(PcMapData, "[TRANSFORM]", "NCCL")))
            For i As Integer = 0 To .NCCL - 1
                .CL(i) = Val(GetPcMapDataValue(PcMapData, "[TRANSFORM]", "CL(" & i & ")"))
            Next
            .MERP = GetPcMapDataValue(PcMapData, "[TRANSFORM]", "MERP")
            ' The RP list holds NCRP values, and RP must have at least that many slots. The same
            ' holds for LC and PR below.
            .NCRP = CInt(Val(GetPcMapDataValue(PcMapData, "[TRANSFORM]", "NCRP")))
            For i As Integer = 0 To .NCRP - 1
                .RP(i) = Val(GetPcMapDataValue(PcMapData, "[TRANSFORM]", "RP(" & i & ")"))
            Next
            .MELC = GetPcMapDataValue(PcMapData, "[TRANSFORM]", "MELC")
            .NCLC = CInt(Val(GetPcMapDataValue(PcMapData, "[TRANSFORM]", "NCLC")))
            For i As Integer = 0 To .NCLC - 1
                .LC(i) = Val(GetPcMapDataValue(PcMapData, "[TRANSFORM]", "LC(" & i & ")"))
            Next
            .MEPR = GetPcMapDataValue(PcMapData, "[TRANSFORM]", "MEPR")
            .NCPR = CInt(Val(GetPcMapDataValue(PcMapData, "[TRANSFORM]", "NCPR")))
            For i As Integer = 0 To .NCPR - 1
                .PR(i) = Val(GetPcMapDataValue(PcMapData, "[TRANSFORM]", "PR(" & i & ")"))
            Next
        End With

        With myChartHeader.Bounding
            ' Each corner gets a longitude and latitude in degrees, from GetValueInDegree, plus a
            ' pixel column (PCOn) and row (PROn). Corners 1 to 4 are read in the same way.
            .LON1 = GetValueInDegree(GetPcMapDataValue(PcMapData, "[BOUNDING]", "LON1"))
            .LAT1 = GetValueInDegree(GetPcMapDataValue(PcMapData, "[BOUNDING]", "LAT1"))
            .PCO1 = CInt(Val(GetPcMapDataValue(PcMapData, "[BOUNDING]", "PCO1")))
            .PRO1 = CInt(Val(GetPcMapDataValue(PcMapData, "[BOUNDING]", "PRO1")))
            .LON2 = GetValueInDegree(GetPcMapDataValue(PcMapData, "[BOUNDING]", "LON2"))
            .LAT2 = GetValueInDegree(GetPcMapDataValue(PcMapData, "[BOUNDING]", "LAT2"))
            .PCO2 = CInt(Val(GetPcMapDataValue(PcMapData, "[BOUNDING]", "PCO2")))
            .PRO2 = CInt(Val(GetPcMapDataValue(PcMapData, "[BOUNDING]", "PRO2")))
            .LON3 = GetValueInDegree(GetPcMapDataValue(PcMapData, "[BOUNDING]", "LON3"))
            .LAT3 = GetValueInDegree(GetPcMapDataValue(PcMapData, "[BOUNDING]", "LAT3"))
            .PCO3 = CInt(Val(GetPcMapDataValue(PcMapData, "[BOUNDING]", "PCO3")))
            .PRO3 = CInt(Val(GetPcMapDataValue(PcMapData, "[BOUNDING]", "PRO3")))
            .LON4 = GetValueInDegree(GetPcMapDataValue(PcMapData, "[BOUNDING]", "LON4"))
            .LAT4 = GetValueInDegree(GetPcMapDataValue(PcMapData, "[BOUNDING]", "LAT4"))
            .PCO4 = CInt(Val(GetPcMapDataValue(PcMapData, "[BOUNDING]", "PCO4")))
            .PRO4 = CInt(Val(GetPcMapDataValue(PcMapData, "[BOUNDING]", "PRO4")))
        End With

        With myChartHeader.Color
            .CODE = GetPcMapDataValue(PcMapData, "[COLOR]", "CODE")
            ' NCOL sets how many R, G and B triples are read. Entries past NCOL keep whatever the
            ' arrays held before.
            .NCOL = CInt(Val(GetPcMapDataValue(PcMapData, "[COLOR]", "NCOL")))
            For i As Integer = 0 To .NCOL - 1
                ' Each channel goes through CByte, so a value above 255 or below 0 throws instead
                ' of being clipped.
                .R(i) = CByte(Val(GetPcMapDataValue(PcMapData, "[COLOR]", "R(" & i & ")")))
                .G(i) = CByte(Val(GetPcMapDataValue(PcMapData, "[COLOR]", "G(" & i & ")")))
                .B(i) = CByte(Val(GetPcMapDataValue(PcMapData, "[COLOR]", "B(" & i & ")")))
            Next
        End With

        ' TIWE, TINS, COLS, ROWS and SPXV are converted with CShort here but with CInt in
        ' [GENERAL]. Legend values above 32767 therefore throw.
        With myChartHeader.Legend
            .DFOR = GetPcMapDataValue(PcMapData, "[LEGEND]", "DFOR")
            .COMP = GetPcMapDataValue(PcMapData, "[LEGEND]", "COMP")
            .RESO = CInt(Val(GetPcMapDataValue(PcMapData, "[LEGEND]", "RESO")))
            .TIWE = CShort(Val(GetPcMapDataValue(PcMapData, "[LEGEND]", "TIWE")))
            .TINS = CShort(Val(GetPcMapDataValue(PcMapData, "[LEGEND]", "TINS")))
            .COLS = CShort(Val(GetPcMapDataValue(PcMapData, "[LEGEND]", "COLS")))
            .ROWS = CShort(Val(GetPcMapDataValue(PcMapData, "[LEGEND]", "ROWS")))
            .SPXV = CShort(Val(GetPcMapDataValue(PcMapData, "[LEGEND]", "SPXV")))
            .RODI = CByte(Val(GetPcMapDataValue(PcMapData, "[LEGEND]", "RODI")))
        End With

        ' myChartKachelInfo gets the tile width and size only here, so it holds them only after
        ' this method has run.
        myChartKachelInfo.TIWE = myChartHeader.General.TIWE
        myChartKachelInfo.TINS = myChartHeader.General.TINS
    End Sub

    ''' <summary>
    ''' Berechnet aus 
    ''' dem Punkt im Chart die geodätische Länge in [arc].
    ''' </summary>
    Public Function GetPcMapLambda(ByVal x As Double, ByVal y As Double) As Double
        ' Lambda starts at 0, so an NCCL other than 3, 4, 6 or 10 returns 0 without an error.
        Dim Lambda As Double = 0
        ' Reverse direction, from chart pixel to Lambda, using NCCL and CL, in the term order of
        ' GetPcMapPhi.
        With myChartHeader.Transform
            Select Case .NCCL
                Case 3
                    ' Example: CL = {10, 0.001, 0}, x = 500 and y = 200 give 10 + 0.5 + 0 = 10.5.
                    Lambda = .CL(0) + .CL(1) * x + .CL(2) * y
                Case 4
                    Lambda = .CL(0) + .CL(1) * x + .CL(2) * y + .CL(3) * y * x
                Case 6
                    ' Each higher count keeps all the terms of the lower one and adds more. 6 adds
                    ' the x² and y² terms, and 10 adds x²y, xy², x³ and y³.
                    Lambda = .CL(0) + .CL(1) * x + .CL(2) * y + .CL(3) * y * x + .CL(4) * x ^ 2 + .CL(5) * y ^ 2
                Case 10
                    Lambda = .CL(0) + .CL(1) * x + .CL(2) * y + .CL(3) * y * x + .CL(4) * x ^ 2 + .CL(5) * y ^ 2 + .CL(6) * (x ^ 2 * y) + .CL(7) * (x * y ^ 2) + .CL(8) * x ^ 3 + .CL(9) * y ^ 3
            End Select
        End With

        Return Lambda
    End Function

End Class
