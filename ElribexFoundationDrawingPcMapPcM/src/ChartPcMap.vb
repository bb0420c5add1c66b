Imports System.Drawing
Imports System.Threading

Partial Public Class Chart

    Protected myHeaderFileName As String
    Protected myKachelFileName As String
    Protected myChartHeader As New ChartHeader
    Protected myChartKachelInfo As New ChartKachelInfo

    'Enthält ein Chart aus PCMAP.
    Public Sub New(ByVal Filename As String)

        ' Filename must not be Nothing, because Length is read. The tile file name is the header
        ' name with its last character replaced by "D", e.g. "MAP.XYZ" gives "MAP.XYD". With three
        ' characters or fewer it stays Nothing. VB compares Nothing as equal to "", so GetKachel
        ' then returns Nothing for every tile.
        myHeaderFileName = Filename
        If myHeaderFileName.Length > 3 Then _
            myKachelFileName = myHeaderFileName.Substring(0, myHeaderFileName.Length - 1) & "D"

        InitChartHeader()

    End Sub

    Public ReadOnly Property FileName() As String
        Get
            Return myHeaderFileName
        End Get
    End Property

    Public ReadOnly Property ChartHeader() As ChartHeader
        Get
            Return myChartHeader
        End Get
    End Property

    Public ReadOnly Property ChartKachelInfo() As ChartKachelInfo
        Get
            Return myChartKachelInfo
        End Get
    End Property

    ''' <summary>
    ''' Shows the CHID value of the General section.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return myChartHeader.General.CHID
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no tile file name, or when the column is outside 0 to TIWE - 1
    ''' or the row outside 0 to TINS - 1. Every call builds a new ChartKachel, and nothing is cached
    ''' here.
    ''' </summary>
    Public Function GetKachel(ByVal KachelCol As Integer, ByVal KachelRow As Integer) As ChartKachel
        If myKachelFileName <> "" AndAlso
            KachelCol > -1 AndAlso KachelCol < myChartHeader.General.TIWE AndAlso
            KachelRow > -1 AndAlso KachelRow < myChartHeader.General.TINS Then
            Return New ChartKachel(myKachelFileName, KachelCol, KachelRow,
                                  myChartHeader.General.TIWE, myChartHeader.General.TINS, myChartHeader.General.COLS, myChartHeader.General.ROWS, myChartHeader.General.SPXV, myChartHeader.General.LVNO, myChartHeader.Color.NCOL, myChartHeader.Color)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Finds the first occurrence of Topic, then the first Key after it. It returns the trimmed
    ''' text between the next "=" and the following carriage return, e.g. "NCOL = 16" plus CR gives
    ''' "16". Returns "" when Topic or Key is missing. InStr positions start at 1, hence EqualIndex
    ''' + 1.
    ''' </summary>
    Private Shared Function GetPcMapDataValue(ByVal PcMapData As String, ByVal Topic As String,
                                ByVal Key As String) As String

        Dim Value As String = ""
        Dim TopicStartIndex As Integer
        Dim KeyStartIndex As Integer
        Dim EqualIndex As Integer
        Dim CRIndex As Integer

        TopicStartIndex = InStr(PcMapData, Topic)
        If TopicStartIndex > 0 Then
            KeyStartIndex = InStr(TopicStartIndex, PcMapData, Key)
            If KeyStartIndex > 0 Then
                EqualIndex = InStr(KeyStartIndex, PcMapData, "=")
                CRIndex = InStr(EqualIndex, PcMapData, Chr(13))
                If CRIndex = 0 Then CRIndex = Len(PcMapData) + 1
                Value = Trim(Mid(PcMapData, EqualIndex + 1, CRIndex - EqualIndex - 1))
            End If
        End If

        Return Value

    End Function

    ''' <summary>
    ''' Zeichnet Kacheln, die sichtbar sind auf [grfx].
    ''' </summary> 
    ''' <param name="ChartX">X in Pixel im Chart; das Linke Obere Pixel des Charts in PCMAP ist 0/0</param>
    ''' <param name="ChartY">Y in Pixel im Chart; das Linke Obere Pixel des Charts in PCMAP ist 0/0</param>
    ''' <param name="ZoomAndScale">In PCMAP geben die Kartenblätter den Maßstab je nach Projektion an. Im Programm wird mit einer Zooming-Custom gearbeitet.</param>
    Public Sub DrawPcMapDataChart(ByVal grfx As Graphics, ByVal ClientSize As Size, ByVal ChartX As Double, ByVal ChartY As Double, Optional ByVal ZoomAndScale As Double = 1.0R, Optional ByVal LoColor As Byte = 0, Optional ByVal HiColor As Byte = 255, Optional ByVal ColorFlag As ChartColorFlag = ChartColorFlag.Colored, Optional ct As CancellationToken = Nothing)

        'Abbrechen, wenn beim Zeichnen abgebrochen werden soll.
        If IsNothing(ct) Then
        ElseIf ct.IsCancellationRequested Then
            ' A default CancellationToken never requests cancellation, so leaving ct out draws
            ' every visible tile.
            Return
        End If

        Dim myAvailableKacheln As List(Of ChartKachel) ' Alle aktuell sichtbaren Kacheln
        Dim MyKachel As ChartKachel


        Dim KachelXDouble As Double
        Dim KachelYDouble As Double
        Dim KachelCol As Integer
        Dim KachelRow As Integer
        Dim ChartCols As Integer
        Dim ChartRows As Integer
        Dim KachelXW As Integer
        Dim KachelYH As Integer
        Dim ChartXW As Integer
        Dim ChartYH As Integer
        Dim XOffsetToUrAndCenter As Integer
        Dim YOffsetToUrAndCenter As Integer
        Dim XOffsetFirstKachelOutOfView As Integer
        Dim YOffsetFirstKachelOutOfView As Integer
        Dim StartKachelCol As Integer
        Dim StartKachelRow As Integer

        Dim Kachel As Rectangle
        Dim InputBM As Rectangle
        Dim KachelScaAndZoom As Double

        ' Puts chart pixel (ChartX, ChartY) at the centre of the client area. Example: ChartX =
        ' 1000, COLS = 400, ZoomAndScale × SCAL = 0.5, width 800. That gives column 2 and offset
        ' 200 in the tile, scaled to -100, so that tile's left edge lands at 400 - 100 = 300 and
        ' ChartXW is 200.
        KachelCol = GetPcMapKachelCol(ChartX)
        KachelRow = GetPcMapKachelRow(ChartY)
        KachelXDouble = GetPcMapKachelX(ChartX)  'Pixelpositionen in der Kachel, die in der Mitte des Control liegen.
        KachelYDouble = GetPcMapKachelY(ChartY)
        ChartCols = myChartHeader.General.COLS
        ChartRows = myChartHeader.General.ROWS
        KachelScaAndZoom = ZoomAndScale * myChartHeader.General.SCAL

        ' Assigning to these Integer variables rounds the scaled Double values to whole pixels.
        KachelXW = -KachelXDouble * KachelScaAndZoom  ' Skalierung der X-Koordinate aufs Control berücksichtigen
        KachelYH = -KachelYDouble * KachelScaAndZoom  ' Skalierung der Y-Koordinate aufs Control berücksichtigen
        ChartXW = ChartCols * KachelScaAndZoom
        ChartYH = ChartRows * KachelScaAndZoom
        If ChartXW < 1 OrElse ChartYH < 1 Then Return
        XOffsetToUrAndCenter = CInt(ClientSize.Width / 2) + KachelXW
        YOffsetToUrAndCenter = CInt(ClientSize.Height / 2) + KachelYH
        XOffsetFirstKachelOutOfView = XOffsetToUrAndCenter
        YOffsetFirstKachelOutOfView = YOffsetToUrAndCenter
        StartKachelCol = KachelCol
        StartKachelRow = KachelRow

        ' Steps left one scaled tile width at a time until the edge is at or before x = 0, so a
        ' partly visible tile at the left border is drawn too. In the example, 300 becomes 100 and
        ' then -100, so the start column is 0. ChartXW must be at least 1, or the offset never
        ' decreases.
        While XOffsetFirstKachelOutOfView > 0
            '!!! Vorab Kachelspalten ermitteln, die auf dem Bildschirm sichtbar sind. Das hören erstens nicht auf zu laden und zweitens erscheinen alle Kacheln gut !!!

            XOffsetFirstKachelOutOfView -= ChartXW
            StartKachelCol -= 1
        End While

        ' Same for rows; ChartYH must be at least 1.
        While YOffsetFirstKachelOutOfView > 0
            YOffsetFirstKachelOutOfView -= ChartYH
            StartKachelRow -= 1
        End While


        myAvailableKacheln = New List(Of ChartKachel)

        XOffsetToUrAndCenter = XOffsetFirstKachelOutOfView
        KachelCol = StartKachelCol
        ' Column and row indices may start below 0 or run past TIWE and TINS. GetKachel returns
        ' Nothing for those, so they are skipped. In the example, columns 0 to 4 get left edges
        ' -100, 100, 300, 500 and 700.
        While XOffsetToUrAndCenter <= ClientSize.Width And
            (IsNothing(ct) OrElse Not ct.IsCancellationRequested)

            YOffsetToUrAndCenter = YOffsetFirstKachelOutOfView
            KachelRow = StartKachelRow
            While YOffsetToUrAndCenter <= ClientSize.Height And
            (IsNothing(ct) OrElse Not ct.IsCancellationRequested)

                MyKachel = GetKachel(KachelCol, KachelRow)

                If Not IsNothing(MyKachel) Then

                    'Arbeitsweise des Mode neu eingegeben: 27.02.2009
                    If myChartHeader.General.RODI = 0 Then
                        ' With RODI 0 the destination is anchored at the tile's lower edge with a
                        ' negative height, so the tile rows run upward. Any other value keeps them
                        ' top-down.
                        Kachel = New Rectangle(XOffsetToUrAndCenter, YOffsetToUrAndCenter + ChartYH, ChartXW, -ChartYH)
                    Else
                        Kachel = New Rectangle(XOffsetToUrAndCenter, YOffsetToUrAndCenter, ChartXW, ChartYH)
                    End If

                    ' The source is always the whole tile of COLS × ROWS pixels; scaling comes
                    ' only from the destination size.
                    InputBM = New Rectangle(0, 0, ChartCols, ChartRows)

                    MyKachel.ColorLow = LoColor
                    MyKachel.ColorHigh = HiColor

                    MyKachel.ColorFlag = ColorFlag
                    MyKachel.Graphics = grfx
                    MyKachel.DestRect = Kachel
                    MyKachel.SrcRect = InputBM

                    myAvailableKacheln.Add(MyKachel)

                End If

                YOffsetToUrAndCenter += ChartYH
                KachelRow += 1

            End While

            XOffsetToUrAndCenter += ChartXW
            KachelCol += 1
        End While

        'Es wird zuerst gerechnet, dann gezeichnet, um evtl. Überlastungen des Speichers, d.H. Abstürze, zu verhindern.
        For Each MyKachel In myAvailableKacheln
            MyKachel.Draw()
        Next

        'Es werden derzeit keine Drehungen verwendet. Aufgrund dessen, dass Kartenblätter in PCMAP im 4.Quadranten liegen, wird nicht auf 0/0 des Controls gezeichnet. (S.O.)

    End Sub

    ''' <summary>
    ''' Zeichnet Kacheln, die sichtbar sind auf [grfx].
    ''' </summary>
    ''' <param name="SphL">Sphärische Länge in Bogensekunden</param>
    ''' <param name="SphB">Sphärische Breite in Bogensekunden</param>
    ''' <param name="ZoomAndScale">In PCMAP geben die Kartenblätter den Maßstab je nach Projektion an. Im Programm wird mit einer Zooming-Factor gearbeitet.</param>
    Public Sub DrawPcMapDataChartSph(ByVal grfx As Graphics, ByVal ClientSize As Size, ByVal SphL As Double, ByVal SphB As Double, Optional ByVal ZoomAndScale As Double = 1.0R, Optional ByVal LoColor As Byte = 0, Optional ByVal HiColor As Byte = 255, Optional ByVal ColorFlag As ChartColorFlag = ChartColorFlag.Colored, Optional ct As CancellationToken = Nothing)

        Dim ChartX As Double
        Dim ChartY As Double

        ' Both chart coordinates come from the forward polynomials. All other arguments are passed
        ' on unchanged.
        ChartX = GetPcMapChartX(SphL, SphB)
        ChartY = GetPcMapChartY(SphL, SphB)
        DrawPcMapDataChart(grfx, ClientSize, ChartX, ChartY, ZoomAndScale, LoColor, HiColor, ColorFlag, ct)

    End Sub

    ''' <summary>
    ''' Berechnet einen Punkt im Chart aus den geographischen Koordinaten.
    ''' [Point] Geodätische Koordinate
    ''' </summary>
    Public Function GetPcMapChartPoint(ByVal Point As Cartographics.CoordinateTransformation.GeodeticPoint) As Geometry.TwoD.Class.Point
        Return GetPcMapChartPoint(Point.Lon, Point.Lat)
    End Function

    ''' <summary>
    ''' Berechnet einen Punkt im Chart aus den geographischen Koordinaten.
    ''' [l] Geodätische Länge in [arc]
    ''' [phi] Geodätische Breite in [arc]
    ''' </summary>
    Public Function GetPcMapChartPoint(ByVal Lambda As Double, ByVal Phi As Double) As Geometry.TwoD.Class.Point
        Dim X As Double
        Dim Y As Double

        X = GetPcMapChartX(Lambda, Phi)
        Y = GetPcMapChartY(Lambda, Phi)

        Return New Elribex.Foundation.Geometry.TwoD.Class.Point(X, Y)

    End Function

    ''' <summary>
    ''' Berechnet den X-Wert eines Punktes im Chart aus gegeographischen Koordinaten.
    ''' [l] Geodätische Länge in [arc]
    ''' [phi] Geodätische Breite in [arc]
    ''' </summary>
    Public Function GetPcMapChartX(ByVal Lambda As Double, ByVal Phi As Double) As Double
        'arc! 30.11.2010
        Dim X As Double = 0
        ' NCLC sets how many polynomial terms are used: 3 is linear, 4 adds λφ, 6 adds λ² and φ²,
        ' and 10 adds the cubic terms. LC must hold its coefficients in the term order written
        ' below. Any other count, 5 included, leaves X at 0. Example with 3: LC = {10, 2, 0} and λ
        ' = 5 give X = 20.
        With myChartHeader.Transform
            Select Case .NCLC
                Case 3
                    X = .LC(0) + .LC(1) * Lambda + .LC(2) * Phi
                Case 4
                    X = .LC(0) + .LC(1) * Lambda + .LC(2) * Phi + .LC(3) * Phi * Lambda
                Case 6
                    X = .LC(0) + .LC(1) * Lambda + .LC(2) * Phi + .LC(3) * Phi * Lambda + .LC(4) * Lambda ^ 2 + .LC(5) * Phi ^ 2
                Case 10
                    X = .LC(0) + .LC(1) * Lambda + .LC(2) * Phi + .LC(3) * Phi * Lambda + .LC(4) * Lambda ^ 2 + .LC(5) * Phi ^ 2 + .LC(6) * (Lambda ^ 2 * Phi) + .LC(7) * (Lambda * Phi ^ 2) + .LC(8) * Lambda ^ 3 + .LC(9) * Phi ^ 3
                Case 5
            End Select
        End With

        Return X
    End Function

    ''' <summary>
    ''' Berechnet den Y-Wert eines Punktes im Chart aus gegeographischen Koordinaten.
    ''' [l] Geodätische Länge in [arc]
    ''' [phi] Geodätische Breite in [arc]
    ''' </summary>
    Public Function GetPcMapChartY(ByVal Lambda As Double, ByVal Phi As Double) As Double
        'arc! 30.11.2010
        Dim Y As Double = 0
        ' Same scheme with NCPR and PR for Y. Counts other than 3, 4, 6 or 10 return 0.
        With myChartHeader.Transform
            Select Case .NCPR
                Case 3
                    Y = .PR(0) + .PR(1) * Lambda + .PR(2) * Phi
                Case 4
                    Y = .PR(0) + .PR(1) * Lambda + .PR(2) * Phi + .PR(3) * Phi * Lambda
                Case 6
                    Y = .PR(0) + .PR(1) * Lambda + .PR(2) * Phi + .PR(3) * Phi * Lambda + .PR(4) * Lambda ^ 2 + .PR(5) * Phi ^ 2
                Case 10
                    Y = .PR(0) + .PR(1) * Lambda + .PR(2) * Phi + .PR(3) * Phi * Lambda + .PR(4) * Lambda ^ 2 + .PR(5) * Phi ^ 2 + .PR(6) * (Lambda ^ 2 * Phi) + .PR(7) * (Lambda * Phi ^ 2) + .PR(8) * Lambda ^ 3 + .PR(9) * Phi ^ 3
                Case 5
            End Select
        End With

        Return Y
    End Function
    ''' <summary>
    ''' Berechnet aus 
    ''' dem [Point] im Chart die geodätischen Koordinaten.
    ''' </summary>
    Public Function GetPcMapPoint(ByVal Point As Geometry.TwoD.Class.Point) As Cartographics.CoordinateTransformation.GeodeticPoint
        Return GetPcMapPoint(Point.X, Point.Y)
    End Function

    ''' <summary>
    ''' Berechnet aus 
    ''' dem Punkt im Chart die geodätischen Koordinaten.
    ''' </summary>
    Public Function GetPcMapPoint(ByVal x As Double, ByVal y As Double) As Cartographics.CoordinateTransformation.GeodeticPoint
        'in arc
        Dim Lambda As Double
        Dim Phi As Double

        Lambda = GetPcMapLambda(x, y)
        Phi = GetPcMapPhi(x, y)

        Return New Cartographics.CoordinateTransformation.GeodeticPoint(Lambda, Phi)

    End Function

    ''' <summary>
    ''' Berechnet aus 
    ''' dem Punkt im Chart die geodätische Breite in [arc].
    ''' </summary>
    Public Function GetPcMapPhi(ByVal x As Double, ByVal y As Double) As Double
        'arc! 30.11.2010
        Dim Phi As Double = 0
        ' Reverse direction, from chart pixel to Phi, using NCRP and RP. The term order is the
        ' same, with x in place of λ and y in place of φ.
        With myChartHeader.Transform
            Select Case .NCRP
                Case 3
                    Phi = .RP(0) + .RP(1) * x + .RP(2) * y
                Case 4
                    Phi = .RP(0) + .RP(1) * x + .RP(2) * y + .RP(3) * y * x
                Case 6
                    Phi = .RP(0) + .RP(1) * x + .RP(2) * y + .RP(3) * y * x + .RP(4) * x ^ 2 + .RP(5) * y ^ 2
                Case 10
                    Phi = .RP(0) + .RP(1) * x + .RP(2) * y + .RP(3) * y * x + .RP(4) * x ^ 2 + .RP(5) * y ^ 2 + .RP(6) * (x ^ 2 * y) + .RP(7) * (x * y ^ 2) + .RP(8) * x ^ 3 + .RP(9) * y ^ 3
                Case 5
            End Select
        End With

        Return Phi
    End Function

    ''' <summary>
    ''' Berechnet die KacheSpalte in der [ChartX] liegt.
    ''' </summary>
    Public Function GetPcMapKachelCol(ByVal ChartX As Double) As Integer
        Dim MyCol As Integer = 0
        With myChartHeader.General
            ' "If .COLS" is True for any nonzero COLS, so COLS = 0 returns column 0 without
            ' dividing. CInt rounds ChartX first, and Int floors the quotient. So ChartX = 1000.4
            ' with COLS = 400 gives 2, and ChartX = -50 gives -1. NaN or a value beyond the
            ' Integer range makes CInt throw, and the catch returns 0.
            If .COLS Then
                Try
                    MyCol = Int(CInt(ChartX) / .COLS)
                Catch ex As Exception
                    MyCol = 0
                End Try
            End If
        End With
        Return MyCol
    End Function

    ''' <summary>
    ''' Berechnet die KachelZeile, in der [ChartY] liegt.
    ''' </summary>
    Public Function GetPcMapKachelRow(ByVal ChartY As Double) As Integer
        Dim MyRow As Integer = 0
        With myChartHeader.General
            ' Row counterpart using ROWS, with the same rounding and fallback.
            If .ROWS Then
                Try
                    MyRow = Int(CInt(ChartY) / .ROWS)
                Catch ex As Exception
                    MyRow = 0
                End Try
            End If
        End With
        Return MyRow
    End Function

    ''' <summary>
    ''' Berechnet den X-Offset letztendlich im ChartKachelBereich.
    ''' </summary>
    Public Function GetPcMapKachelX(ByVal ChartX As Double) As Integer
        Dim MyChartKachelX As Integer = 0
        With myChartHeader.General
            ' Offset inside the tile column, e.g. ChartX = 1000.4 with COLS = 400 gives 200. COLS
            ' = 0 gives 0.
            If .COLS Then
                Try
                    MyChartKachelX = (((CInt(ChartX)) Mod .COLS) + .COLS) Mod .COLS
                Catch ex As Exception
                    MyChartKachelX = 0
                End Try
            End If
        End With

        Return MyChartKachelX


    End Function

    ''' <summary>
    ''' Berechnet den Y-Offset letztendlich im ChartKachelBereich.
    ''' </summary>
    ''' <remarks>ByVal aufs Chart bezogen ist zugleich Y-Wert in der Kachel.</remarks>
    Public Function GetPcMapKachelY(ByVal ChartY As Double) As Integer
        Dim MyChartKachelY As Integer = 0
        With myChartHeader.General
            ' Row counterpart using ROWS.
            If .ROWS Then
                Try
                    MyChartKachelY = (((CInt(ChartY)) Mod .ROWS) + .ROWS) Mod .ROWS
                Catch ex As Exception
                    MyChartKachelY = 0
                End Try
            End If
        End With

        Return MyChartKachelY


    End Function

    ''' <summary>
    ''' Diese Prozedur wandelt einen Geokoordinatenwert in 
    ''' dezimal kodiert in Grad um.
    ''' </summary>
    Public Shared Function GetValueInDegree(ByVal Value As String) As Double

        Dim MyDegree As Double
        Dim MyMinutes As Double
        Dim MySeconds As Double

        ' Example: "1234512.34" splits into 123 degrees, 45 minutes and 12.34 seconds, giving
        ' about 123.7534. Input shorter than 8 characters leaves all parts 0, so the result is 0.
        InterpretBoundingCoordinates(Value, MyDegree, MyMinutes, MySeconds)
        GetValueInDegree = MyDegree + MyMinutes / 60 + MySeconds / 3600

    End Function

    ''' <summary>
    ''' Alle im Chart befindlichen Kacheln bekommen.
    ''' </summary>
    Public Function GetAllKachelnFromChart() As List(Of ChartKachel)

        Dim TmpKachel As ChartKachel = Nothing
        Dim MyKacheln As New List(Of ChartKachel) 'Collection für alle Kacheln, die im Chart zu finden sind.

        ' Tiles are added row by row and missing tiles are left out. A list position therefore
        ' does not give a tile's column and row.
        For MyKachelRow As Integer = 0 To myChartHeader.General.TINS - 1 'TINS Reihen
            For MyKachelCol As Integer = 0 To myChartHeader.General.TIWE - 1 'TIWE Spalten
                TmpKachel = GetKachel(MyKachelCol, MyKachelRow)
                If TmpKachel IsNot Nothing Then
                    MyKacheln.Add(TmpKachel)
                Else
                    Debug.Print("kachel is Nothing i = " & CStr(MyKachelCol) & " j = " & CStr(MyKachelRow))
                End If
            Next
        Next

        Return MyKacheln

    End Function

    ''' <summary>
    ''' Alle im Chart befindlichen Kacheln bekommen.
    ''' </summary>
    Public Function GetAllKachelnFromChartAsArr() As ChartKachel(,)
        Dim MyKacheln(,) As ChartKachel 'Collection für alle Kacheln, die im Chart zu finden sind.
        Dim TmpKachel As ChartKachel = Nothing
        ' Indexed as (column, row). Missing tiles stay Nothing. A TIWE or TINS of 0 gives zero
        ' length in that dimension.
        ReDim MyKacheln(0 To myChartHeader.General.TIWE - 1, 0 To myChartHeader.General.TINS - 1)
        For i As Integer = 0 To myChartHeader.General.TIWE - 1  'TIWE Spalten
            For j As Integer = 0 To myChartHeader.General.TINS - 1 'Tins Reihen
                TmpKachel = GetKachel(i, j)
                If TmpKachel IsNot Nothing Then
                    MyKacheln(i, j) = TmpKachel
                Else
                    Debug.Print("kachel is Nothing x = " & CStr(i) & " y = " & CStr(j))
                End If

            Next
        Next

        Return MyKacheln

    End Function

    Private Shared Sub InterpretBoundingCoordinates(ByRef BoundingCoordinates As String, ByRef Degree As Double,
                            ByRef Minutes As Double, ByRef Seconds As Double)
        Dim TrimmedDeg As String

        ' Reads the fields from the right: the last five characters are seconds, read with Val,
        ' and the two before them are minutes. Whatever is left is degrees. Below 8 characters
        ' nothing is assigned, so the ByRef arguments keep the caller's values.
        If BoundingCoordinates.Length < 8 Then Exit Sub

        Seconds = Val(BoundingCoordinates.Substring(BoundingCoordinates.Length - 5, 5))
        Minutes = CDbl(BoundingCoordinates.Substring(BoundingCoordinates.Length - 7, 2))
        TrimmedDeg = Left(BoundingCoordinates, BoundingCoordinates.Length - 7)
        Degree = CDbl(TrimmedDeg)

    End Sub

    'CHART-KACHEL-COORDINATEN: LINKS<RECHTS, OBEN<UNTEN
    ''' <summary>
    '''Ermittelt die Koordinaten der Kachel in der sich der Punkt [ChartPixelXY] 
    '''befindet als Punkt und gibt ihn zurück.
    ''' </summary>
    Private Function GetChartKachelXYFromChartPixel(ByVal ChartPixelXY As Geometry.TwoD.Class.Point) As Geometry.TwoD.Class.Point

        Dim KachelsImChart As New Geometry.TwoD.Class.Point

        'Die x-Koordinate des Punktes 
        KachelsImChart.x = GetPcMapKachelCol(ChartPixelXY.x)

        'Die y-Koordinate des Punktes 
        KachelsImChart.y = GetPcMapKachelRow(ChartPixelXY.y)

        ' -1/-1 marks a result past the last column or row; callers test for it.
        If (KachelsImChart.x < Me.ChartHeader.General.TIWE) And (KachelsImChart.y < Me.ChartHeader.General.TINS) Then
            Return KachelsImChart
        Else
            KachelsImChart.x = -1
            KachelsImChart.y = -1
            Return KachelsImChart
        End If

    End Function

    'KACHEL-KOORDINATEN: LINKS<RECHTS, UNTEN<OBEN

    ''' <summary>
    '''Ermittelt die Koordinaten eines Punktes in einer Kachel und gibt den Punkt 
    '''aus Kachelkoordinaten zurück.
    ''' </summary>
    Private Function GetKachelXYFromChartPixel(ByVal ChartPixelXY As Geometry.TwoD.Class.Point) As Geometry.TwoD.Class.Point

        Dim KachelsXY As New Geometry.TwoD.Class.Point

        'Die x-Koordinate des Punktes 
        KachelsXY.x = Math.Round(GetPcMapKachelX(ChartPixelXY.x))

        'Die y-Koordinate des Punktes 
        KachelsXY.y = Math.Round(GetPcMapKachelY(ChartPixelXY.y))

        Return KachelsXY

    End Function

    ''' <summary>
    '''Ermittelt die Farbe des Pixels an der Stelle des angegebenen UTM-Punktes 
    '''und gibt sie zurück.
    ''' </summary>
    ''' <param name="Coord">UTM-X_Koordinate, UTM-Y-Koordinate und Zone als Long-Component 
    ''' einer GeodeticPointBi-struct </param>
    Public Function GetColorOfPixelFromUTM(ByVal Coord As Cartographics.CoordinateTransformation.PlanePoint) As System.Drawing.Color

        Dim KachelX As Integer
        Dim KachelY As Integer
        Dim ChartPixelXY As Geometry.TwoD.Class.Point
        Dim KachelsXY As Geometry.TwoD.Class.Point
        Dim KachelsImChart As Geometry.TwoD.Class.Point
        Dim CalcKachel As ChartKachel
        Dim MyColor As System.Drawing.Color

        ChartPixelXY = GetChartPixelFromUTMCoordinate(Coord) 'funktioniert, da die Transformation keine Translations- 

        ' Only values of -1 or below are rejected here.
        If (ChartPixelXY.x > -1) And (ChartPixelXY.y > -1) Then
            'gibt eine Punktstruct mit x=y=-1 zurück). Nun noch in den Kachelkoordinaten berechnen.
            KachelsXY = GetKachelXYFromChartPixel(ChartPixelXY)

            'Der Punkt im Array mit den Koordinaten der Kacheln des Charts. (gibt eine Punktstruct mit x=y=-1 zurück)
            KachelsImChart = GetChartKachelXYFromChartPixel(ChartPixelXY)

            'Das Arrayelement berechnen.
            If (KachelsImChart.x > -1) And (KachelsImChart.y > -1) Then 'Wenn die Koordinaten nicht außerhalb des Charts sind gehts los
                KachelX = CInt(KachelsImChart.x)
                KachelY = CInt(KachelsImChart.Y)

                'Hier das Array auf die Kachel mit dem gewählten Punkt setzen und das Farbarray kopieren.
                CalcKachel = GetKachel(KachelX, KachelY)
                ' Tile rows count from the bottom (see KACHEL-KOORDINATEN) while bitmap rows count
                ' from the top, so y is mirrored against the last bitmap row.
                MyColor = CalcKachel.KachelBitmap.GetPixel(CInt(KachelsXY.X), CalcKachel.KachelBitmap.Height - 1 - CInt(KachelsXY.Y))

                'Die Farbe des Pixels zurückgeben.
            End If
        Else 'Wenn Coord in den Kachelkoordinaten außerhalb liegt, ist ChartPixelXY = -1 / -1. Dann wird silver zurück gegeben.
            Return System.Drawing.Color.Silver
        End If

        ' When the tile indices come back as -1, MyColor keeps its default value, Color.Empty, not
        ' Silver.
        Return MyColor
    End Function

    ''' <summary>
    '''Ermittelt die Koordinaten des im Punktes [Coord] im Chart und gibt sie als
    ''' Punktstruct zurück.
    ''' </summary>
    Private Function GetChartPixelFromUTMCoordinate(ByVal Coord As Cartographics.CoordinateTransformation.PlanePoint) As Geometry.TwoD.Class.Point

        ' The UTM input is always converted with the WGS84 datum, and Coord.Zone selects the zone.
        Dim ChartPixelXY As New Geometry.TwoD.Class.Point
        Dim SphL As Double
        Dim SphB As Double

        'In Long/Lat umrechnen und die SPH-Koordinaten zurück stellen
        Cartographics.CoordinateTransformation.CoordinateSystems.ProjectUTM2SPH(Coord.Easting, Coord.Northing, Coord.Zone, _
                           SphL, SphB, Cartographics.CoordinateTransformation.GeoDatum.WGS84)

        'Mit der AutoCart-Formel rechnen.
        ChartPixelXY.X = GetPcMapChartX(SphL, SphB)
        ChartPixelXY.Y = GetPcMapChartY(SphL, SphB)

        'Die Charteinstellungen überprüfen und ggf. Fehler Ausgeben
        If (ChartPixelXY.X < Me.ChartHeader.General.TIWE * Me.ChartHeader.General.COLS) And _
           (ChartPixelXY.Y < Me.ChartHeader.General.TINS * Me.ChartHeader.General.ROWS) Then
            ' The chart covers TIWE × COLS by TINS × ROWS pixels. Only the far edges are tested
            ' here; GetColorOfPixelFromUTM tests for negative values itself.
            Return ChartPixelXY
        Else
            ChartPixelXY.X = -1
            ChartPixelXY.Y = -1
            Return ChartPixelXY
        End If

    End Function 'GetChartPixelFromUTMCoordinate

End Class
