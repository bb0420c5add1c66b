Imports Elribex.Foundation.Geometry.ThreeD.Class
Imports System.IO
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports Elribex.Foundation.Cartographics.OSM
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Cartographics.OSM.Themes
Imports Elribex.Foundation.Cartographics.GPX
Imports Elribex.Foundation.Cartographics.GeoOSMMapping
Imports Elribex.Foundation.Cartographics

Namespace Editors
Partial Public Class PointListEdit
    Inherits ccBaseRibbonForm

#Region "Methods: Form Controls Handler"


#Region "Methods: Refresh Methods"
    Private Sub RefreshTable()
        With grdPoints
            .Clear()
            .Styles.Clear()
            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .Styles("fixed").BackColor = Color.LightCyan
            ' Two fixed rows hold the titles and the units. Data rows start at index 2.
            .Rows.Count = 2 + 0
            .Rows.Fixed = 2 + 0
            .Cols.Count = 0 + 6
            .Cols.Fixed = 0

            .Cols(5).Width = 100
            .Cols(0).Width = 70
            .Cols(1).Width = 70
            .Cols(2).Width = 70
            .Cols(3).Width = 70
            .Cols(4).Width = 70

            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter

            .Cols(0).TextAlign = TextAlignEnum.RightTop
            .Cols(1).TextAlign = TextAlignEnum.RightTop
            .Cols(2).TextAlign = TextAlignEnum.RightTop
            .Cols(3).TextAlign = TextAlignEnum.RightTop
            .Cols(4).TextAlign = TextAlignEnum.RightTop
            .Cols(5).TextAlign = TextAlignEnum.LeftTop

            ' Beschriftung
            Dim GridLine As Integer = 0
            Dim NewRow As Row = .Rows(0 + 0)
            NewRow(5) = "Name"
            NewRow(0) = "x"
            NewRow(1) = "y"
            NewRow(2) = "z"
            NewRow(3) = "Längengrad"
            NewRow(4) = "Breitengrad"

            NewRow = .Rows(0 + 1)
            NewRow(5) = ""
            NewRow(0) = "m"
            NewRow(1) = "m"
            NewRow(2) = "m"
            NewRow(3) = "°"
            NewRow(4) = "°"

            ' A point without a reference gets the dialog's reference here, so displaying the
            ' table changes the points.
            For Each Point As CalculationPoint In _PointList
                If Point.GeoReferenceGEOWGS84 Is Nothing Then Point.GeoReferenceGEOWGS84 = GeoReference.GeoReferenceGEOWGS84
                NewRow = .Rows.Add
                ' UserData keeps the point itself, so a row can be mapped back to its point after
                ' sorting or editing.
                NewRow.UserData = Point
                ' Point.Name is read without a check, so every point needs a non-Nothing name.
                NewRow(5) = Point.Name
                ' Names with line breaks need word wrap and a taller row, or only the first line
                ' shows.
                If Point.Name.Contains(vbCrLf) OrElse Point.Name.Contains(vbCr) OrElse Point.Name.Contains(vbLf) = True Then
                    Me.grdPoints.GetCellRange(NewRow.Index, 5).StyleNew.WordWrap = True
                    Me.grdPoints.AutoSizeRow(NewRow.Index)
                End If
                NewRow(0) = Point.x
                NewRow(1) = Point.y
                NewRow(2) = Point.z
                ' Six decimals of a degree is roughly a tenth of a metre in latitude.
                NewRow(3) = Format(Point.GetGeorefrencedPointInGEOWGS84.Point.x, "0.000000")
                NewRow(4) = Format(Point.GetGeorefrencedPointInGEOWGS84.Point.y, "0.000000")

                ' The match is by reference, not by equal coordinates.
                If Point Is CurrentPoint Then
                    NewRow.Selected = True
                    GridLine = NewRow.Index
                Else
                    NewRow.Selected = False
                End If
            Next

            .AutoSizeCols()

            ' Setz die aktuelle Zeile
            .Row = GridLine
        End With
    End Sub

    Private Sub RefreshMap()
        ' Views without a map (xz, yz and the DGM views) set CanHaveMap to False in RefreshChart,
        ' which clears any earlier background here.
        If Me.CanHaveMap Then
            If Not _OSMMap Is Nothing AndAlso Me.MapVisible Then
                ' Hole die Größe der PlotArea und Chartteil in Pixel
                Dim SizeOfPlotArea As Size = Me.chtLocation.ChartArea.PlotArea.Size
                Dim SizeOfChart As Size = Me.chtLocation.ClientSize
                ' CardinalDirection 90 is north-up and gives Rotation 0. For example, 120 gives
                ' -30 and 45 gives 45.
                Dim Rotation As Double = -(Me.GeoReference.CardinalDirection - 90)

                ' Mache nur eine neue Instanze wegen Performanc
                If Mapper Is Nothing Or UseNewMapper = True Then
                    Mapper = New GeoOSMMapper(_OSMMap)
                    UseNewMapper = False
                End If

                ' Hole die Kartengrafik, die dem derzeitigem Chart entspricht
                Dim MapGraphics As Bitmap = Nothing
                ' A rotated map cannot be described by axis-aligned degree bounds. So it is drawn
                ' from an anchor location plus the region's width and height in metres and the
                ' rotation.
                If Rotation <> 0 Then
                    ' Für nicht nordgeostet ausgerichtete Themes
                    Dim P As New CalculationPoint(-Scaling.Xmin, -Scaling.Ymin, 0, 0) With {.GeoReferenceGEOWGS84 = Me.GeoReference.GeoReferenceGEOWGS84}
                    Dim LP As Location = P.GetGeorefrencedPointInGEOWGS84
                    MapGraphics = Mapper.DrawThemesWithRotation(SizeOfPlotArea, LP, Me.RegionMeter.Xmax - Me.RegionMeter.Xmin, Me.RegionMeter.Ymax - Me.RegionMeter.Ymin, Rotation)
                Else
                    ' Für nordgeostet ausgerichtete Themes
                    Dim Bounds As New OSMBounds(Me.RegionGrad.Xmin, Me.RegionGrad.Ymin, Me.RegionGrad.Xmax, Me.RegionGrad.Ymax)
                    MapGraphics = Mapper.DrawThemes(SizeOfPlotArea, Bounds)
                End If

                ' Konstruiere den Karten-Hintergrund
                Dim Bmp As New Bitmap(SizeOfChart.Width, SizeOfChart.Height)
                Dim Grafik As Graphics = Graphics.FromImage(Bmp)

                ' Zeichne die Kartengrafik in den Bitmap-Hintergrund
                Grafik.DrawImage(MapGraphics, Me.chtLocation.ChartArea.PlotArea.Location)
                Grafik.Dispose()
                MapGraphics.Dispose()
                Dim OldBackground As Image = Me.chtLocation.BackgroundImage
                Me.chtLocation.BackgroundImage = Bmp
                If OldBackground IsNot Nothing Then OldBackground.Dispose()
            Else
                Me.chtLocation.BackgroundImage = Nothing
            End If
        Else
            Me.chtLocation.BackgroundImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' RegionMeter is rebuilt from auto-scale and then shifted and zoomed. RegionGrad is derived
    ''' from that result. The map is marked dirty only when the degree region actually changes.
    ''' </summary>
    Private Sub RefreshChartRegion()
        Dim OldRegion As PlotAreaRegion = Me.RegionGrad
        Dim ListContainsPoints As Boolean = Me._PointList.Count > 0
        Me.RegionMeter = Me.GetAutoScalePlotAreaRegionMeter
        Me.RegionMeter = Me.ScaledRegion(Me.RegionMeter, Me.Scaling)
        Me.RegionGrad = Me.GetRegionGrad(Me.RegionMeter)
        If OldRegion.IsEqual(Me.RegionGrad) = False Then
            Me.BrowserMapDirty = True
        End If

        Me.ribbutDeletePoints.Enabled = ListContainsPoints
        Me.ribbutShiftAllPoints.Enabled = ListContainsPoints
        ' Removing duplicates needs at least two points.
        Me.ribbutDeleteDoublings.Enabled = ListContainsPoints AndAlso Me._PointList.Count > 1
    End Sub

    ''' <summary>
    ''' Each axis is scaled about its own centre. A factor of 1 keeps it, below 1 narrows it, 0
    ''' collapses it to the centre, and a negative factor swaps min and max.
    ''' </summary>
    Private Function ZoomPlotAreaRegion(ByVal Region As PlotAreaRegion, ByVal ZoomX As Double, ByVal ZoomY As Double, ByVal ZoomZ As Double) As PlotAreaRegion
        ZoomPlotAreaRegion = New PlotAreaRegion

        ' Berechene den Mittelpunkt
        Dim Mx As Double = (Region.Xmax + Region.Xmin) / 2.0
        Dim My As Double = (Region.Ymax + Region.Ymin) / 2.0
        Dim Mz As Double = (Region.Zmax + Region.Zmin) / 2.0

        ' Berechene die halben Differenzen
        Dim DiffX As Double = (Region.Xmax - Region.Xmin) / 2.0 * ZoomX
        Dim DiffY As Double = (Region.Ymax - Region.Ymin) / 2.0 * ZoomY
        Dim DiffZ As Double = (Region.Zmax - Region.Zmin) / 2.0 * ZoomZ

        ' Zoomen
        ZoomPlotAreaRegion.Xmin = Mx - DiffX
        ZoomPlotAreaRegion.Xmax = Mx + DiffX
        ZoomPlotAreaRegion.Ymin = My - DiffY
        ZoomPlotAreaRegion.Ymax = My + DiffY
        ZoomPlotAreaRegion.Zmin = Mz - DiffZ
        ZoomPlotAreaRegion.Zmax = Mz + DiffZ

        ' Ebenenmittelwerte
        ZoomPlotAreaRegion.Hmax = Region.Hmax
        ZoomPlotAreaRegion.Hmin = Region.Hmin
    End Function

    Private Function ShiftPlotAreaRegion(ByVal Region As PlotAreaRegion, ByVal ShiftX As Double, ByVal ShiftY As Double, ByVal ShiftZ As Double) As PlotAreaRegion
        ShiftPlotAreaRegion = New PlotAreaRegion

        ' Verschieben
        ShiftPlotAreaRegion.Xmin = Region.Xmin + ShiftX
        ShiftPlotAreaRegion.Xmax = Region.Xmax + ShiftX
        ShiftPlotAreaRegion.Ymin = Region.Ymin + ShiftY
        ShiftPlotAreaRegion.Ymax = Region.Ymax + ShiftY
        ShiftPlotAreaRegion.Zmin = Region.Zmin + ShiftZ
        ShiftPlotAreaRegion.Zmax = Region.Zmax + ShiftZ

        ' Ebenenmittelwerte
        ShiftPlotAreaRegion.Hmax = Region.Hmax
        ShiftPlotAreaRegion.Hmin = Region.Hmin
    End Function

    ''' <summary>
    ''' The min fields of Scaling are shifts and the max fields are zoom factors. For example, x
    ''' 0..100 with shift 10 and zoom 2 gives 10..110, then centre 60 and half width 100, so
    ''' -40..160.
    ''' </summary>
    Private Function ScaledRegion(ByVal Region As PlotAreaRegion, ByVal Scaling As PlotAreaRegion) As PlotAreaRegion
        Dim NewRegion As PlotAreaRegion
        NewRegion = ShiftPlotAreaRegion(Region, Scaling.Xmin, Scaling.Ymin, Scaling.Zmin)
        NewRegion = ZoomPlotAreaRegion(NewRegion, Scaling.Xmax, Scaling.Ymax, Scaling.Zmax)
        Return NewRegion
    End Function

    Public Sub NewGeoReference()
        ' Setzt den geovermessungsreferenzpunkt
        For Each Point As CalculationPoint In _PointList
            Point.GeoReferenceGEOWGS84 = GeoReference.GeoReferenceGEOWGS84
        Next

        ' Neuziehung der Karten
        Me.gmapOSMTileMap.Position = New GMap.NET.PointLatLng()

        ' Only a non-north-up direction drops the shift values. A direction of exactly 90 keeps
        ' the current pan.
        If Me.GeoReference.CardinalDirection <> 90 Then
            ' InternalCall keeps the checkbox and trackbar handlers from reacting while the
            ' trackbars are reset here.
            Me.InternalCall = True

            ' Inside this With block, .Xmax, .Ymax and .Zmax still read the old Scaling while the
            ' new one is being built from them.
            With Me.Scaling
                ' Verschiebungen nach Ausrichtung heraus scaliert werden.
                Me.ribtrcShiftX.Value = 0
                Me.ribtrcShiftY.Value = 0
                Me.Scaling = New PlotAreaRegion(0, 0, 0, .Xmax, .Ymax, .Zmax, 0, 0)
            End With

            Me.InternalCall = False
        End If
    End Sub

    Private Sub RefreshChart()
        Dim ChartSeriesXMax As Double = 0
        Dim ChartSeriesXMin As Double = 0
        Dim ChartSeriesYMax As Double = 0
        Dim ChartSeriesYMin As Double = 0
        Dim ChartSerieIndex As Integer = 0
        Dim ChartAxeXMax As Double = 0
        Dim ChartAxeXMin As Double = 0
        Dim ChartAxeYMax As Double = 0
        Dim ChartAxeYMin As Double = 0
        Dim ChartAxeXTitle As String = ""
        Dim ChartAxeYTitle As String = ""
        Dim ChartAxeXReversed As Boolean = False
        Dim ChartAxeYReversed As Boolean = False
        Dim TooltipOfPointSerie As String = ""
        Dim GroupIndex As Integer = 0
        Dim PointIndex As Integer = 0

        ' Berechnet die sichtbaren Grenzen im chart
        Me.RefreshChartRegion()

        Select Case Me.SelectedView
            Case Editors.PointListEdit.View.xy_Ebene
                Me.CanHaveMap = True

                ' Achse X
                ChartAxeXTitle = "x [m]"      ' Achsentitel
                ChartAxeXReversed = False           ' Achse ist 'richtig'

                ' Achse Y
                ChartAxeYTitle = "y [m]"      ' Achsentitel
                ChartAxeYReversed = False           ' Achse ist 'richtig'

                ' Raumgrenzen
                ChartAxeXMax = Me.RegionMeter.Xmax  ' Größte Werte in x-Richtung
                ChartAxeXMin = Me.RegionMeter.Xmin  ' Kleinste Werte in x-Richtung
                ChartAxeYMin = Me.RegionMeter.Ymin  ' Kleinste Werte in y-Richtung
                ChartAxeYMax = Me.RegionMeter.Ymax  ' Größte Werte in y-Richtung

                ' Tooltip der Punkte
                TooltipOfPointSerie = "x = {#XVAL} m" & vbCrLf & "y = {#YVAL} m"   ' Ausgabeformat

            Case Editors.PointListEdit.View.LeitGeStand
                Me.CanHaveMap = True

                ' Achse x 
                ChartAxeXTitle = "y [m]"      ' Achsentitel
                ChartAxeXReversed = False           ' Achse ist 'richtig'

                ' Achse y 
                ChartAxeYTitle = "x [m]"      ' Achsentitel
                ChartAxeYReversed = True            ' Achse ist umgekehrt

                ' Raumgrenzen
                ChartAxeXMax = Me.RegionMeter.Ymax  ' Größte Werte in y-Richtung
                ChartAxeXMin = Me.RegionMeter.Ymin  ' Kleinste Werte in y-Richtung
                ChartAxeYMax = Me.RegionMeter.Xmax  ' Größte Werte in x-Richtung
                ChartAxeYMin = Me.RegionMeter.Xmin  ' Kleinste Werte in x-Richtung

                ' Tooltip der Punkte
                TooltipOfPointSerie = "y = {#XVAL} m" & vbCrLf & "x = {#YVAL} m"   ' Ausgabeformat

            Case Editors.PointListEdit.View.xz_Ebene
                Me.CanHaveMap = False

                ' Achse X
                ChartAxeXTitle = "x [m]"      ' Achsentitel
                ChartAxeXReversed = False           ' Achse ist 'richtig'

                ' Achse Y
                ChartAxeYTitle = "z [m]"      ' Achsentitel
                ChartAxeYReversed = False           ' Achse ist 'richtig'

                ' Raumgrenzen
                ChartAxeXMax = Me.RegionMeter.Xmax  ' Größte Werte in x-Richtung
                ChartAxeXMin = Me.RegionMeter.Xmin  ' Kleinste Werte in x-Richtung
                ChartAxeYMax = Me.RegionMeter.Zmax  ' Größte Werte in z-Richtung
                ChartAxeYMin = Me.RegionMeter.Zmin  ' Kleinste Werte in z-Richtung

                ' Tooltip der Punkte
                TooltipOfPointSerie = "x = {#XVAL} m" & vbCrLf & "z = {#YVAL} m"   ' Ausgabeformat

            Case Editors.PointListEdit.View.yz_Ebene
                Me.CanHaveMap = False

                ' Achse X
                ChartAxeXTitle = "y [m]"      ' Achsentitel
                ChartAxeXReversed = False           ' Achse ist 'richtig'

                ' Achse Y
                ChartAxeYTitle = "z [m]"      ' Achsentitel
                ChartAxeYReversed = False           ' Achse ist 'richtig'

                ' Raumgrenzen
                ChartAxeXMax = Me.RegionMeter.Ymax  ' Größte Werte in y-Richtung
                ChartAxeXMin = Me.RegionMeter.Ymin  ' Kleinste Werte in y-Richtung
                ChartAxeYMax = Me.RegionMeter.Zmax  ' Größte Werte in z-Richtung
                ChartAxeYMin = Me.RegionMeter.Zmin  ' Kleinste Werte in z-Richtung

                ' Tooltip der Punkte
                TooltipOfPointSerie = "y = {#XVAL} m" & vbCrLf & "z = {#YVAL} m"   ' Ausgabeformat

            Case Editors.PointListEdit.View.xz_Ebene_DGM
                Me.CanHaveMap = False

                ' Achse X
                ChartAxeXTitle = "x [m]"        ' Achsentitel
                ChartAxeXReversed = False             ' Achse ist 'richtig'

                ' Achse Y
                ChartAxeYTitle = "Geländehöhe [m]"      ' Achsentitel
                ChartAxeYReversed = False             ' Achse ist 'richtig'

                ' Raumgrenzen
                ChartAxeXMax = Me.RegionMeter.Xmax    ' Größte Werte in x-Richtung
                ChartAxeXMin = Me.RegionMeter.Xmin    ' Kleinste Werte in x-Richtung
                ChartAxeYMax = Me.RegionMeter.Hmax    ' Größte Werte in z-Richtung
                ChartAxeYMin = Me.RegionMeter.Hmin    ' Kleinste Werte in z-Richtung

                ' Tooltip der Punkte
                TooltipOfPointSerie = "x = {#XVAL} m" & vbCrLf & "Geländehöhe = {#YVAL} m"   ' Ausgabeformat

            Case Editors.PointListEdit.View.yz_Ebene_DGM
                Me.CanHaveMap = False

                ' Achse X
                ChartAxeXTitle = "y [m]"        ' Achsentitel
                ChartAxeXReversed = False             ' Achse ist 'richtig'

                ' Achse Y
                ChartAxeYTitle = "Geländehöhe [m]"      ' Achsentitel
                ChartAxeYReversed = False             ' Achse ist 'richtig'

                ' Raumgrenzen
                ChartAxeXMax = Me.RegionMeter.Ymax    ' Größte Werte in y-Richtung
                ChartAxeXMin = Me.RegionMeter.Ymin    ' Kleinste Werte in y-Richtung
                ChartAxeYMax = Me.RegionMeter.Hmax    ' Größte Werte in z-Richtung
                ChartAxeYMin = Me.RegionMeter.Hmin    ' Kleinste Werte in z-Richtung

                ' Tooltip der Punkte
                TooltipOfPointSerie = "y = {#XVAL} m" & vbCrLf & "Geländehöhe = {#YVAL} m"   ' Ausgabeformat

        End Select

        ' Setze die Größe des Charts
        With Me.chtLocation
            .SuspendLayout()

            ' Set the Interaction component properties
            .Interaction.Enabled = True
            ' All labels are removed before new ones are added. Otherwise each refresh would stack
            ' another label on every point.
            .ChartLabels.LabelsCollection.RemoveAll()
            .ToolTip.Enabled = True

            With .ChartGroups(0)
                .ChartType = Chart2DTypeEnum.XYPlot

                With .ChartData
                    With .SeriesList
                        .Clear()

                        ' Zeichen Seite hinzu und versehe sie mit ToolTip und Linienstil
                        Dim NewSeries As ChartDataSeries = .AddNewSeries
                        ChartSerieIndex = .IndexOf(NewSeries)   ' Wir wissen in welcher Serie wir Punkte eintragen
                        With NewSeries
                            ' Setz die Punkte
                            For Each Point As CalculationPoint In _PointList
                                Dim X As Double = 0
                                Dim Y As Double = 0
                                Dim Z As Double = 0
                                Select Case Me.SelectedView
                                    Case View.xy_Ebene
                                        X = Point.x
                                        Y = Point.y
                                    Case View.xz_Ebene
                                        X = Point.x
                                        Y = Point.z
                                    Case View.yz_Ebene
                                        X = Point.y
                                        Y = Point.z
                                    ' This must match the axis swap chosen for LeitGeStand above:
                                    ' the horizontal value is y and the vertical value is x.
                                    Case View.LeitGeStand
                                        X = Point.y
                                        Y = Point.x
                                    Case View.xz_Ebene_DGM
                                        X = Point.x
                                        Y = Point.LocalGroundHeight
                                    Case View.yz_Ebene_DGM
                                        X = Point.y
                                        Y = Point.LocalGroundHeight
                                End Select

                                ' Füge Punkte ein
                                PointIndex = .X.Add(X)
                                PointIndex = .Y.Add(Y)

                                ' Textbezeichnung
                                With chtLocation.ChartLabels.LabelsCollection.AddNewLabel
                                    .Visible = True
                                    .AttachMethod = AttachMethodEnum.DataIndex    ' Zuweisung über Index
                                    .Text = Point.Name              ' Textbezeichnung
                                    Dim ToolTipText As String = ""  ' Tooltiptext
                                    ToolTipText += "Name: " & Point.Name & vbCrLf & vbCrLf
                                    ToolTipText += "   x: " & Point.x.ToString & " m" & vbCrLf
                                    ToolTipText += "   y: " & Point.y.ToString & " m" & vbCrLf
                                    ToolTipText += "   z: " & Point.z.ToString & " m"
                                    ' The WGS84 and UTM lines appear only when the point has a
                                    ' reference. RefreshTable assigns one to every point, so after
                                    ' a table refresh this branch is normally taken.
                                    If Not Point.GeoReferenceGEOWGS84 Is Nothing Then
                                        ToolTipText += vbCrLf
                                        ToolTipText += vbCrLf
                                        ToolTipText += "Lage (WGS84)" & vbCrLf
                                        ToolTipText += "Längengrad: " & Format(Point.GetGeorefrencedPointInGEOWGS84.Point.x, "0.000000").ToString & " °" & vbCrLf
                                        ToolTipText += "Breitengrad: " & Format(Point.GetGeorefrencedPointInGEOWGS84.Point.y, "0.000000").ToString & " °" & vbCrLf
                                        ToolTipText += vbCrLf
                                        ToolTipText += "Ostwert: " & Format(Point.GetGeorefrencedPointInUTMWGS84.Point.x, "0.0").ToString & " m" & vbCrLf
                                        ToolTipText += "Nordwert: " & Format(Point.GetGeorefrencedPointInUTMWGS84.Point.y, "0.0").ToString & " m" & vbCrLf
                                        ToolTipText += vbCrLf
                                        ToolTipText += "Zone: " & Point.GeoReferenceGEOWGS84.Zone.ToString
                                    End If
                                    .TooltipText = ToolTipText      ' Tooltips der Textbezeichnungen
                                    .Style.Opaque = True            ' Textfeld undurchsichtig
                                    With .AttachMethodData
                                        ' There is one chart group and a single series, because
                                        ' SeriesList is cleared above and exactly one series is
                                        ' added.
                                        .GroupIndex = GroupIndex        ' Nur 1 Gruppe 
                                        .SeriesIndex = ChartSerieIndex  ' Serie, welche verändert wird
                                        .PointIndex = PointIndex        ' Punkt, welcher verändert wird
                                    End With
                                    .Compass = CType(10, LabelCompassEnum)      ' Lage des Labels relativ zur Zuweisung
                                End With
                            Next

                            ' Setz den tool tips Style
                            .TooltipText = TooltipOfPointSerie   ' tooltip einstellen

                            ' Punkte verbinden
                            If Me.JoinPoints = True Then
                                .LineStyle.Pattern = LinePatternEnum.Solid  'Pattern auf "Solid"   
                            Else
                                .LineStyle.Pattern = LinePatternEnum.None   'Pattern auf "None"    keine Linie 
                            End If
                        End With

                    End With
                End With
            End With

            With .ChartArea
                .PlotArea.Boxed = True   ' Zeichnung einer Box richt
                ' Achsen richten
                ' X-Axis
                With .AxisX
                    .Text = ChartAxeXTitle    ' Setz Achsenbezeichnung
                    .Reversed = ChartAxeXReversed           ' Achse berechnen
                    ' When AutoScaleGraph is True, the axes are pinned to RegionMeter, including
                    ' shift and zoom. When it is False, the chart picks its own limits and ignores
                    ' Scaling.
                    If Me.AutoScaleGraph = True Then
                        ' Größte Werte der Balken auf x oder y Achse skalieren
                        .AutoMax = False            ' max-Wert für y-Werte manuell einstellen
                        .AutoMin = False            ' min-Wert für y-Werte manuell einstellen
                        .Max = ChartAxeXMax         ' Setz große Werte größer als x-oder y-Werte
                        .Min = ChartAxeXMin         ' Setz kleine Werte kleiner als x-oder y-Werte
                    Else
                        .AutoMax = True             ' max-Wert für y-Werte automatisch einstellen
                        .AutoMin = True             ' min-Wert für y-Werte automatisch einstellen
                    End If
                End With
                ' Y-Axis
                With .AxisY
                    .Text = ChartAxeYTitle    ' Setz Achsenbezeichnung
                    .Reversed = ChartAxeYReversed           ' Achse berechnen
                    If Me.AutoScaleGraph = True Then
                        ' Größte Werte der Balken auf x oder y Achse skalieren
                        .AutoMax = False            ' max-Wert für y-Werte manuell einstellen
                        .AutoMin = False            ' min-Wert für y-Werte manuell einstellen
                        .Max = ChartAxeYMax         ' Setz große Werte größer als x-oder y-Werte
                        .Min = ChartAxeYMin         ' Setz kleine Werte kleiner als x-oder y-Werte
                    Else
                        .AutoMax = True             ' max-Wert für y-Werte automatisch einstellen
                        .AutoMin = True             ' min-Wert für y-Werte automatisch einstellen
                    End If
                End With
            End With

            .ResumeLayout()
        End With

        ' This runs last because RefreshMap reads CanHaveMap, which the view selection above has
        ' just set.
        Me.RefreshMap()
    End Sub

#End Region

#Region "Events: Registerkarte Start - Gruppe Ansicht"


    Private Sub ribbutNewPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutNewPoint.Click
        AddPoint("")
        ReBuildControls()
    End Sub

    ''' <summary>
    ''' Löscht alle Punkte aus der Liste
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ribbutDeletePoints_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutDeletePoints.Click
        Me._PointList.Clear()
        ' The hit marker is cleared along with the points so no stale position remains on the map.
        HitterPoint = New GMap.NET.PointLatLng()
        Me.ReBuildControls()
    End Sub

    Private Sub ribbutCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutCancel.Click
        ' DialogResult is set before Close so the caller sees the button that was pressed.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        ' Aktionen
        Me.webbrwOSMLive.Dispose()    ' Destructor des OSM-Objektes aufrufen
        Me.Close()
    End Sub

    Private Sub ribbutConfirm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutConfirm.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' Aktionen
        Me.webbrwOSMLive.Dispose()    ' Destructor des OSM-Objektes aufrufen
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the first of each group of equal points and preserves list order. Equality is the
    ''' Point "=" operator, so names play no part. The check is pairwise, so time grows with the
    ''' square of the count.
    ''' </summary>
    Private Sub ribbutDeleteDoublings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutDeleteDoublings.Click
        ' Bilde eine neue Punkteliste
        Dim AllItemList As New List(Of CalculationPoint)

        ' Analyse ob gewünschte Schicht bereits in List ist
        Dim PointExists As Boolean = False

        For Each T As CalculationPoint In Me._PointList
            ' The first point is always kept because there is nothing yet to compare it with.
            If AllItemList.Count = 0 Then
                PointExists = True
            Else
                PointExists = True
                For Each Ti As CalculationPoint In AllItemList
                    If CType(Ti, Point) = CType(T, Point) Then
                        PointExists = False
                        Exit For ' Stoppe die Suche, wenn Du es gefunden hast
                    End If
                Next
            End If

            If PointExists Then AllItemList.Add(T)
        Next

        ' Erstelle die Liste neu
        Me._PointList = AllItemList

        ' Baue das Formular neu
        Me.ReBuildControls()
    End Sub

    Private Sub ribbutLoadList_Click(sender As Object, e As EventArgs) Handles ribbutLoadList.Click
        LoadPointListFromFile()
    End Sub

    Private Sub LoadPointListFromFile()
        ' Ist hierdrann auch beteiligt: RestrictedToFileTypeIndicator
        Dim DlgOpen As New OpenFileDialog
        With DlgOpen
            ' Eigenschaften des Öffnen-Dialoges festlegen
            .InitialDirectory = My.Settings.PointListFolder
            If .InitialDirectory = "" Then .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            .Filter = "Liste von Punkten, z. B. Immissionsorte (*.PointList)|*.PointList"
            .FilterIndex = 1
            .RestoreDirectory = True
            .AutoUpgradeEnabled = True
            .ReadOnlyChecked = True
            .ShowReadOnly = True

            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' Beginne mit dem Laden
                Dim Optionen As Integer = 0
                Dim DataType As Integer = 0
                ' DataType and Optionen are read after these calls. Optionen 0 means success, and
                ' any other value is passed to GetErrorMessage.
                Dim PointsL As List(Of CalculationPoint) = CalculationPointListXML.LoadPointList(.FileName, Me.GeoReference, Me._ListName, Me._ListComment, DataType, Optionen)
                Dim ListPicturesL As List(Of MapPicture) = CalculationPointListXML.LoadPictureList(.FileName, Me.GeoReference, Me._ListName, Me._ListComment, DataType, Optionen)
                Dim PictureListL As New Dictionary(Of String, GMAPOverLayPicture)

                ' Kopiere die Daten in get-richtige Form
                For Each L As MapPicture In ListPicturesL
                    ' Loaded pictures are taken as already placed, so IsSetWGS84 is always True
                    ' here.
                    Dim D As New GMAPOverLayPicture(L.Filename) With {.Size = L.Size, .Text = L.Text, .Rotation = L.Rotation, .WGS84Latitude = L.WGS84Latitude, .WGS84Longitude = L.WGS84Longitude, .IsSetWGS84 = True, .TransparencyColor = L.TransparencyColor, .KeepRatio = L.KeepRatio, .ApplyTransparency = L.ApplyTransparency, .IsMap = L.IsMap, .OrigWidthInMeter = L.OrigWidthInMeter}
                    ' The key is the file name, so two pictures with the same Filename make
                    ' Dictionary.Add throw.
                    PictureListL.Add(D.Filename, D)
                Next

                ' Filtere handles raus, wenn man nur eine bestimmte Art zugewiesen bekommen will
                If Me._RestrictedToFileTypeIndicator > 0 Then
                    If Not DataType = Me._RestrictedToFileTypeIndicator Then
                        PointsL = Nothing
                        ' 999 is used only inside this method, to tell a type mismatch apart from
                        ' read errors.
                        Optionen = 999
                    End If
                End If

                If Optionen = 0 Then
                    ' Erfolgreiche Lesung handles: Verarbeitung der Daten

                    ' Merke den Folder, welcher als letztes benutzt wurde
                    My.Settings.PointListFolder = Path.GetDirectoryName(.FileName)
                    My.Settings.Save()

                    ' Kopiere die Liste in den Datencontainer
                    Me._PointList = PointsL
                    Me.PictureList = PictureListL
                    RegisterGroupNames()

                    ' Setze einen neuen GeoReferenzierungspunkt voraus
                    NewGeoReference()

                    ' Setzt das Formular und alle Daten auf den festgelegten Wert
                    ReBuildControls()

                ElseIf Optionen = 999 Then
                    MyBase.MSGBox("Die Punkteliste konnte nicht zugewiesen, weil sie nicht zum Programm-Kontext passt.", vbCritical + vbOKOnly, "Fehlermeldung", "", "")
                Else
                    ' Fehlermeldung: Grund des Fehlers wird angegeben
                    Dim FehlerText As String = "Die Punkteliste konnte nicht geladen werden." & vbCrLf & vbCrLf &
                                                Elribex.Foundation.Cartographics.CalculationPointListXML.GetErrorMessage(Optionen)
                    MyBase.MSGBox(FehlerText, vbCritical + MsgBoxStyle.OkOnly, "Fehlermeldung", "", "")
                End If
            End If
        End With

        ' startet das update des charts
        Me.timRefeshChart.Enabled = True
    End Sub



    Private Sub ribbutSaveList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribbutSaveList.Click
        SavePointListToFile()
    End Sub

    Private Sub SavePointListToFile()

        Dim DlgOpen As New SaveFileDialog
        With DlgOpen
            ' Eigenschaften des Öffnen-Dialoges festlegen
            .InitialDirectory = My.Settings.PointListFolder
            If .InitialDirectory = "" Then .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            .Filter = ".PointList|Liste von Punkten"
            .Filter = "Liste von Punkten, z. B. Immissionsorte (*.PointList)|*.PointList"
            .FilterIndex = 1
            .CheckFileExists = False
            .RestoreDirectory = True
            .AutoUpgradeEnabled = True
            .AddExtension = True
            .OverwritePrompt = True

            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                'Speichere den Directory ab
                My.Settings.PointListFolder = Path.GetDirectoryName(.FileName)
                My.Settings.Save()

                ' Hole die Bildliste ab
                Dim Optionen As Integer = 0
                Dim NewLP As New List(Of MapPicture)
                For Each LP As GMAPOverLayPicture In Me.PictureList.Values
                    ' Every picture value must convert to MapPicture, or this cast throws.
                    NewLP.Add(CType(LP, MapPicture))
                Next
                ' Speichere ab
                Dim Fehler As Integer = CalculationPointListXML.SavePointListToXMLFile(Me._PointList, NewLP, Me.GeoReference, .FileName, Me._ListName, Me._ListComment, Me._RestrictedToFileTypeIndicator, Optionen)
                ' Only Optionen is checked for the outcome.
                If Optionen <> 0 Then
                    ' Fehlermeldung: Grund des Fehlers wird angegeben
                    Dim FehlerText As String = "Die Punkteliste konnte nicht gespeichert werden." & vbCrLf & vbCrLf &
                            Elribex.Foundation.Cartographics.CalculationPointListXML.GetErrorMessage(Optionen)
                    MyBase.MSGBox(FehlerText, vbCritical + MsgBoxStyle.OkOnly, "Fehlermeldung", "", "")
                End If
            End If
        End With
    End Sub


    Private Sub ribchkUseGeoReference_CheckedChanged(sender As Object, e As EventArgs)
        ' InternalCall is True while code sets controls itself. This guard keeps those changes
        ' from being fed back as user input.
        If Me.InternalCall = False Then
            Me.GeoreferencedGraph = CType(sender, C1.Win.Ribbon.RibbonCheckBox).Checked
            Me.RefreshControls()
        End If
    End Sub

    Private Sub ribchkAutoScale_CheckedChanged(sender As Object, e As EventArgs)
        If Me.InternalCall = False Then
            Me.AutoScaleGraph = CType(sender, C1.Win.Ribbon.RibbonCheckBox).Checked
            Me.RefreshControls()
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
