' Form for editing named point lists on a GMap.NET map as a polygon, a polyline, a single
' position, a position with a direction point, or a position with a direction and two sector
' limits. The points live in Areas, keyed by name, and each name also has a copied backup that the
' reset button restores. RefreshControls is the central redraw: it rebuilds the overlays and the
' marker-to-index and route-to-index maps, attaches them to the map, updates button states, and
' recomputes the directions and measurements shown in the ribbon. Mouse handlers do the editing:
' entering a corner marker selects it, and a mouse-down on it starts a drag that moves that
' corner, or with Ctrl held moves every point by the same pixel offset. Mouse-up ends the drag and
' redraws, a double click on a segment inserts its midpoint, and a right click or ribbon button
' removes a corner.
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Geometry
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Media
Imports Elribex.Foundation.Cartographics.OSM
Imports C1.Win.Ribbon

Namespace Editors
''' <summary>
''' Steuerung zur interaktiven Erfassung von Flächen, Strecken, Punkten mit 
''' einfachen Attributen und grafischer Kontrolle auf einer interaktiven Karte
''' </summary>
''' <remarks></remarks>
Partial Public Class AreaDigitizer
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Active tile source; Load and Init overwrite it from My.Settings, the provider combo changes
    ''' it, and RefreshMap applies it to the map.
    ''' </summary>
    Private GMapProvider As MapProvider = Elribex.Foundation.Controls.COne.Cartographics.MapProvider.BingMap
    Private ShowScale As Boolean = False

    ''' <summary>
    ''' Area whose corners carry markers; RefreshAreas sets it to the first entry of Areas on every
    ''' rebuild, or to Nothing when Areas is empty.
    ''' </summary>
    Private CurrentArea As Area = Nothing
    Private CurrentLine As System.Drawing.Point = Nothing
    Private CurrentMarker As GMap.NET.WindowsForms.GMapMarker = Nothing
    ''' <summary>
    ''' Working point lists keyed by area name; the name passed to the constructor is also the
    ''' form's Name and the key GetArea expects.
    ''' </summary>
    Private Areas As New Dictionary(Of String, Area)
    ''' <summary>
    ''' Copies of the point lists as first added under each name; ribbutAreaReset_Click restores an
    ''' area from here.
    ''' </summary>
    Private AreasBackUp As New Dictionary(Of String, Area)
    ''' <summary>
    ''' Copy of the current area's corners, refreshed at the end of every RefreshControls.
    ''' </summary>
    Private PointsBeforeChange() As GMap.NET.PointLatLng = Nothing
    Private OVAreas As GMap.NET.WindowsForms.GMapOverlay = Nothing
    Private OVCurrentArea As GMap.NET.WindowsForms.GMapOverlay = Nothing
    Private OVTemp As GMap.NET.WindowsForms.GMapOverlay = Nothing
    ''' <summary>
    ''' AreasOfPoly and PoliesOfArea map polygons and areas in both directions; both are rebuilt
    ''' together in RefreshAreas, so every polygon in OVAreas has exactly one entry in each.
    ''' </summary>
    Private AreasOfPoly As New Dictionary(Of GMap.NET.WindowsForms.GMapPolygon, Area)
    Private PoliesOfArea As New Dictionary(Of Area, GMap.NET.WindowsForms.GMapPolygon)
    Private AreasOfRoute As New Dictionary(Of GMap.NET.WindowsForms.GMapRoute, Area)
    Private RoutesOfArea As New Dictionary(Of Area, GMap.NET.WindowsForms.GMapRoute)
    ''' <summary>
    ''' Maps each segment route to the pair of point indices it joins, X as start index and Y as end
    ''' index; the segment double-click handler reads it to find where to insert.
    ''' </summary>
    Private LinesOfRoute As New Dictionary(Of GMap.NET.WindowsForms.GMapRoute, System.Drawing.Point)
    ''' <summary>
    ''' Maps each corner marker of the current area to its index in CurrentArea.Points; the
    ''' reference marker is never added, so it cannot be selected or dragged.
    ''' </summary>
    Private Edges As New Dictionary(Of GMap.NET.WindowsForms.GMapMarker, Integer)
    Private NewAreaMode As Boolean = False
    Private Dragging As Boolean = False
    Private Mode As DigitizerMode = DigitizerMode.Area
    ''' <summary>
    ''' True while the Control key is down on the map; it switches dragging from moving one corner
    ''' to shifting all points.
    ''' </summary>
    Private ShiftMode As Boolean = False
    ''' <summary>
    ''' Optional fixed point; when it is empty, no reference marker is drawn, no distances to it are
    ''' computed, and its ribbon group is hidden.
    ''' </summary>
    Private ReferencePoint As GMap.NET.PointLatLng
    ''' <summary>
    ''' Zero-based index of the selected corner that a committed grid reference replaces; -1 means
    ''' none.
    ''' </summary>
    Private PointIndexOfInput As Integer = -1
    ''' <summary>
    ''' Directions from point 0 to points 1, 2 and 3 and the sector spans derived from them; NaN
    ''' means not available and is shown as k.A.
    ''' </summary>
    Private CardinalDirectionP0P1 As Double = Double.NaN
    Private CardinalDirectionP0P2 As Double = Double.NaN
    Private CardinalDirectionP0P3 As Double = Double.NaN
    Private CardinalDeltaToLeft As Double = Double.NaN
    Private CardinalDeltaToRight As Double = Double.NaN
    Private BackgroundOverlays As List(Of GMap.NET.WindowsForms.GMapOverlay) = Nothing
    Private UserLogo As Bitmap = Nothing

    ''' <summary>
    ''' Stores the caller's list itself as the working area, so edits change that list, while the
    ''' backup receives a separate copy; with Area Nothing the form starts without areas and Init
    ''' adds samples.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Area As List(Of GMap.NET.PointLatLng), ByVal DigitizeMode As DigitizerMode, Optional ByVal ReferencePoint As GMap.NET.PointLatLng = Nothing, Optional ByVal BackgroundOverlays As List(Of GMap.NET.WindowsForms.GMapOverlay) = Nothing)
        InitializeComponent()
        Me.Name = Name
        Mode = DigitizeMode
        Me.ReferencePoint = ReferencePoint
        Me.BackgroundOverlays = BackgroundOverlays

        If Area IsNot Nothing Then
            Areas.Add(Name, New Area(Name, Area))
            AreasBackUp.Add(Name, New Area(Name, ClonePoints(Area)))
        End If
    End Sub

    ''' <summary>
    ''' Init runs once from Load, after the combo is filled, and ends with the first
    ''' RefreshControls.
    ''' </summary>
    Private Sub Init()
        Text = "Digitizer"
        If Name <> "" Then
            Text &= " - " & Name
        End If

        SetIcons()

        ' Titles the editing tab after the mode; the mode is fixed for the form's lifetime.
        Select Case Mode
            Case DigitizerMode.Area
                tabArea.Text = "Bearbeiten einer Fläche"
            Case DigitizerMode.Line
                tabArea.Text = "Bearbeiten einer Strecke"
            Case DigitizerMode.Point
                tabArea.Text = "Bearbeiten einer Lage"
            Case DigitizerMode.Vector
                tabArea.Text = "Bearbeiten einer Lage mit Richtung"
            Case DigitizerMode.SectorAroundDirection
                tabArea.Text = "Bearbeiten einer Lage mit Richtung und Sektorbegrenzung"

        End Select
        ' Configures the map only while its provider Id equals Guid.Empty; once a provider has
        ' been assigned, these settings are not applied again.
        If Guid.Empty = gmapMAP.MapProvider.Id Then
            GMapProvider = CType(My.Settings.GMapProvider, MapProvider)
            gmapMAP.Visible = True
            gmapMAP.Dock = DockStyle.Fill

            gmapMAP.MinZoom = 2
            gmapMAP.MaxZoom = 24
            gmapMAP.Zoom = 16

            gmapMAP.MarkersEnabled = True
            gmapMAP.ShowCenter = False
            gmapMAP.MouseWheelZoomEnabled = True
            gmapMAP.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionWithoutCenter
            gmapMAP.IgnoreMarkerOnMouseWheel = True
            gmapMAP.DisableFocusOnMouseEnter = True
            gmapMAP.ScaleMode = GMap.NET.WindowsForms.ScaleModes.Integer
        End If

        ' Centers the map on the mean of the first area's coordinates, e.g. latitudes 51.0, 51.2
        ' and 51.4 give 51.2.
        If Areas.Count > 0 Then
            Dim xS As Double = 0.0
            Dim yS As Double = 0.0
            Dim Count As Integer = 0
            For Each P In Areas.Values.First.Points
                xS += P.Lat
                yS += P.Lng
                Count += 1
            Next
            gmapMAP.Position = New GMap.NET.PointLatLng(xS / Count, yS / Count)
        Else
            ' With no area passed in, two sample triangles named Test1 and Test2 are added; each
            ' AddArea call already runs a full RefreshControls.
            Dim Loc As New List(Of GMap.NET.PointLatLng)
            Dim aName As String = "Test1"
            Loc.Add(New GMap.NET.PointLatLng(51.249, 6.5799517))
            Loc.Add(New GMap.NET.PointLatLng(51.245, 6.5802))
            Loc.Add(New GMap.NET.PointLatLng(51.2481, 6.59))
            AddArea(aName, Loc)

            Loc = New List(Of GMap.NET.PointLatLng)
            aName = "Test2"
            Loc.Add(New GMap.NET.PointLatLng(51.259, 6.5799517))
            Loc.Add(New GMap.NET.PointLatLng(51.255, 6.5802))
            Loc.Add(New GMap.NET.PointLatLng(51.2581, 6.59))
            AddArea(aName, Loc)
        End If

        ' Falls back to a fixed start position when the map position is unset or has latitude
        ' exactly 0.
        If gmapMAP.Position = Nothing OrElse gmapMAP.Position.Lat = 0 Then
            gmapMAP.Position = New GMap.NET.PointLatLng(51.249, 6.5799517)
        End If

        RibbonTools.SetStyle(C1Ribbon1)

        RefreshControls()
    End Sub

    Private Sub AreaDigitizer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Keeps ribcmbSelectMapProvider_SelectedIndexChanged from saving settings and redrawing
        ' when SelectedIndex is set below; RefreshControls at the end of Init sets InternalCall
        ' back to False.
        InternalCall = True

        RibbonTools.FillComboBoxWithEnum(ribcmbSelectMapProvider, GetType(MapProvider), True, False, False, Nothing, Nothing)
        GMapProvider = CType(My.Settings.GMapProvider, MapProvider)
        ' The stored setting is used directly as the combo index, and the combo handler casts the
        ' index back to MapProvider, so both stay in step only while the combo lists the enum
        ' values in value order.
        Dim index As Integer = My.Settings.GMapProvider
        ribcmbSelectMapProvider.SelectedIndex = index

        ' Map setup from the shared map helper; it runs before Init, which then configures zoom
        ' and mouse behaviour.
        gmapMAP.SetAsDigitizer()

        Init()

    End Sub

    ''' <summary>
    ''' Aktuallisiert das Erscheinungsbild
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshControls()
        ' Blocks the ribbon change handlers while controls are set below, e.g. assigning
        ' ribchkShowScale.Checked would otherwise re-enter RefreshControls.
        InternalCall = True

        ' Edges still holds the markers from the previous build at this point, because
        ' RefreshAreas rebuilds it further down; the marker last entered is therefore found and
        ' its index captured.
        If CurrentMarker IsNot Nothing AndAlso Edges IsNot Nothing AndAlso Edges.ContainsKey(CurrentMarker) Then
            PointIndexOfInput = Edges(CurrentMarker)
            If Edges.Count = 1 Then
                ribgrpMapCurrentCoordinates1.Text = "Position"
            Else
                ' The label counts from 1, so an index of 2 shows as Eckpunkt 3; a single-marker
                ' layout shows Position instead.
                ribgrpMapCurrentCoordinates1.Text = "Lage des Eckpunkts " & (PointIndexOfInput + 1).ToString
            End If
        Else
            ribgrpMapCurrentCoordinates1.Text = "kein Punkt gewählt"
            ribtxtLatitude1.Text = "?"
            ribtxtLongitude1.Text = "?"
            ribtxtEasting1.Text = "?"
            ribtxtNorthing1.Text = "?"
            ribtxtUTMMessage1.Text = "?"
        End If

        ' Measurement boxes match the mode: lengths for lines, area and circumference for
        ' polygons, direction for Vector, and direction plus both sector spans for
        ' SectorAroundDirection.
        ribchkShowScale.Checked = ShowScale

        ribtxtAirLineLength.Visible = (Mode = DigitizerMode.Line)
        ribtxtRouteLength.Visible = (Mode = DigitizerMode.Line)

        ribtxtArea.Visible = (Mode = DigitizerMode.Area)
        ribtxtCircumference.Visible = (Mode = DigitizerMode.Area)

        ribtxtDirection.Visible = (Mode = DigitizerMode.Vector OrElse Mode = DigitizerMode.SectorAroundDirection)
        ribtxtDirectionDeltaLeft.Visible = (Mode = DigitizerMode.SectorAroundDirection)
        ribtxtDirectionDeltaRight.Visible = (Mode = DigitizerMode.SectorAroundDirection)

        ' Order matters: RefreshAreas builds the overlays and picks CurrentArea, RefreshMap
        ' attaches those overlays, RefreshStatus then sees the new selection, and
        ' EvalCardinalDirections reads the chosen area's points.
        RefreshAreas()
        RefreshMap()
        RefreshStatus()
        EvalCardinalDirections()

        If CurrentArea IsNot Nothing Then

            'Position des ausgewählten Punktes
            If CurrentMarker IsNot Nothing Then
                Dim P = CurrentMarker.Position
                ' The selected point is projected in its own UTM zone, derived from its longitude;
                ' the area measurements use the fixed zone in GetUTMArray instead.
                Dim _Zone As Integer = Elribex.Foundation.Cartographics.Cartographics.GetUTMZone(P.Lng)
                Dim geo As New GeodeticPoint(P.Lng, P.Lat, 0.0)
                Dim pla As PlanePoint = CoordinateSystems.ProjectSPH2UTM(geo, GeoDatum.WGS84, CShort(_Zone))

                ribtxtLatitude1.Text = Format(P.Lat, "0.00000") & " °"
                ribtxtLongitude1.Text = Format(P.Lng, "0.00000") & " °"

                ribtxtEasting1.Text = Format(pla.Easting, "0.0") & " m"
                ribtxtNorthing1.Text = Format(pla.Northing, "0.0") & " m"

                ' Spaces are removed from the grid reference before it is shown in the editable
                ' box.
                ribtxtUTMMessage1.Text = Replace(CoordinateSystems.ProjectUTM2UTMREF(pla.x, pla.y, CShort(_Zone), GeoDatum.WGS84, 5, True), " ", "")
            End If

            Select Case Mode
                Case DigitizerMode.Area
                    ribgrpAreas.Text = "Fläche"

                    ribgrpProperties.Visible = True
                    ' Both values come from the corners projected by GetUTMArray, rounded to one
                    ' decimal, e.g. 1234.56 shows as 1234.6 m².
                    ribtxtArea.Text = Format(GetAreaContent(CurrentArea.Points.ToArray), "0.0") & " m²"
                    ribtxtCircumference.Text = Format(GetAreaCircumference(CurrentArea.Points.ToArray), "0.0") & " m"
                    ribbutAreaDelete.Enabled = False
                Case DigitizerMode.Line
                    ribgrpAreas.Text = "Linie"

                    ribgrpProperties.Visible = True
                    ' Shows the straight distance between first and last point next to the summed
                    ' length of all segments; a straight line gives equal values.
                    ribtxtAirLineLength.Text = Format(GetRouteAirlineDistance(CurrentArea.Points.ToArray), "0.0") & " m"
                    ribtxtRouteLength.Text = Format(GetRouteLength(CurrentArea.Points.ToArray), "0.0") & " m"
                    ribbutAreaDelete.Enabled = False
                Case DigitizerMode.Point
                    ribgrpAreas.Text = "Punkt"

                    ribgrpProperties.Visible = False
                Case DigitizerMode.Vector
                    ribgrpAreas.Text = "Punkt"

                    ribgrpProperties.Visible = True
                Case DigitizerMode.SectorAroundDirection
                    ribgrpAreas.Text = "Punkt"

                    ribgrpProperties.Visible = True
            End Select
        Else
            ribtxtAirLineLength.Text = "?"
            ribtxtRouteLength.Text = "?"

            ribtxtArea.Text = "?"
            ribtxtCircumference.Text = "?"

            ribtxtDirection.Text = "?"
        End If

        ' Takes a value copy of every current corner, one element per point.
        ReDim PointsBeforeChange(CurrentArea.Points.ToArray.Count - 1)
        Dim Pts = CurrentArea.Points.ToArray
        For i = 0 To CurrentArea.Points.ToArray.Count - 1
            PointsBeforeChange(i) = New GMap.NET.PointLatLng(Pts(i).Lat, Pts(i).Lng)
        Next

        ' Handlers respond to user changes again from here on.
        InternalCall = False
    End Sub

    ''' <summary>
    ''' Aktualisierung des Status von Gruppe und Steuerungen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshStatus()
        ' Editing buttons are active only for lines and areas. Deleting a corner is offered only
        ' while more than three points remain, the limit ribbutPointDelete_Click checks for areas.
        Select Case Mode
            Case DigitizerMode.Line, DigitizerMode.Area
                ribtogNewArea.Enabled = Not NewAreaMode
                ribbutAreaDelete.Enabled = Not NewAreaMode AndAlso CurrentArea IsNot Nothing
                ribbutAreaReset.Enabled = Not NewAreaMode AndAlso CurrentArea IsNot Nothing
                ribbutPointDelete.Enabled = Not NewAreaMode AndAlso CurrentArea IsNot Nothing AndAlso CurrentMarker IsNot Nothing AndAlso CurrentArea.Points.Count > 3
            Case Else
                ribtogNewArea.Enabled = False
                ribbutAreaDelete.Enabled = False
                ribbutAreaReset.Enabled = False
                ribbutPointDelete.Enabled = False
        End Select

        ' A PointLatLng left at its default has IsEmpty True, so the group shows only when the
        ' caller supplied a reference point.
        ribgrpReferencePoint.Visible = Not ReferencePoint.IsEmpty
    End Sub

    ''' <summary>
    ''' Liefert eine Liste von Gmap-Geo-Punkten als Kopie
    ''' </summary>
    ''' <param name="Points"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ClonePoints(ByVal Points As List(Of GMap.NET.PointLatLng)) As List(Of GMap.NET.PointLatLng)
        ' Builds a new list holding the same coordinates, so later Insert, Remove or list
        ' replacement on one list leaves the other unchanged.
        Dim aPoints As New List(Of GMap.NET.PointLatLng)
        For Each P In Points
            aPoints.Add(P)
        Next
        Return aPoints
    End Function

    ''' <summary>
    ''' Führt ein neue Fläche hinzu
    ''' </summary>
    ''' <param name="Name"></param>
    ''' <param name="Points"></param>
    ''' <remarks></remarks>
    Private Sub AddArea(ByVal Name As String, ByVal Points As List(Of GMap.NET.PointLatLng))
        ' Dictionary.Add throws on a name already present; the backup is written only for a new
        ' name, so a reset always returns to the first version stored under that name.
        Areas.Add(Name, New Area(Name, Points))
        If Not AreasBackUp.ContainsKey(Name) Then
            AreasBackUp.Add(Name, New Area(Name, ClonePoints(Points)))
        End If
        ' Every added area triggers a full redraw.
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Liefert den Punkt mit dem angegebenem Schlüssel als Klon
    ''' </summary>
    ''' <param name="Name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetArea(ByVal Name As String) As List(Of GMap.NET.PointLatLng)
        ' Returns a copy so the caller cannot change the form's working list; an unknown name
        ' gives Nothing. The caller reads the result after the form has been hidden by Accept or
        ' Cancel.
        If Areas.ContainsKey(Name) Then
            Return ClonePoints(Areas(Name).Points)
        Else
            Return Nothing
        End If
    End Function

#Region "Ribbon"
    Private Sub ribcmbSelectMapProvider_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribcmbSelectMapProvider.SelectedIndexChanged
        ' Ignored while controls are set programmatically; a user choice is saved to settings
        ' immediately and applied by the redraw.
        If InternalCall Then Exit Sub

        GMapProvider = CType(ribcmbSelectMapProvider.SelectedIndex, MapProvider)
        My.Settings.GMapProvider = GMapProvider
        My.Settings.Save()
        RefreshControls()
    End Sub
#End Region

#Region "Karte"
#Region "interne Methoden"

    ''' <summary>
    ''' Aktualisiert die Anzeige der Areale
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshAreas()
        ' Makes the mouse cursor visible again in case it was hidden.
        Windows.Forms.Cursor.Show()
        ' Fresh overlays and lookup maps on every call, so markers and polygons from the last
        ' build are dropped and the dictionaries hold only the new objects.
        OVAreas = New GMap.NET.WindowsForms.GMapOverlay
        OVCurrentArea = New GMap.NET.WindowsForms.GMapOverlay
        AreasOfPoly = New Dictionary(Of GMap.NET.WindowsForms.GMapPolygon, Area)
        PoliesOfArea = New Dictionary(Of Area, GMap.NET.WindowsForms.GMapPolygon)
        For Each aArea In Areas.Values
            Dim polygon As New GMap.NET.WindowsForms.GMapPolygon(aArea.Points, aArea.Name)
            polygon.Name = aArea.Name
            ' Styling per mode; Point mode keeps the library's default polygon style. Hit testing
            ' starts off and is switched for all polygons by SetHitTest.
            Select Case Mode
                Case DigitizerMode.Area
                    polygon.Stroke = New System.Drawing.Pen(Color.DarkCyan, 2)
                    polygon.Fill = New SolidBrush(Color.FromArgb(32, Color.Cyan))
                    polygon.IsHitTestVisible = False
                Case DigitizerMode.Line
                    polygon.Stroke = New System.Drawing.Pen(Color.DarkCyan, 2)
                    polygon.Fill = New SolidBrush(Color.FromArgb(32, Color.LightGray))
                    polygon.IsHitTestVisible = False
                Case DigitizerMode.Point
                Case DigitizerMode.Vector
                    polygon.Stroke = New System.Drawing.Pen(Color.LightGray, 1)
                    polygon.Fill = New SolidBrush(Color.Transparent)
                    polygon.IsHitTestVisible = False
                Case DigitizerMode.SectorAroundDirection
                    polygon.Stroke = New System.Drawing.Pen(Color.Transparent, 1)
                    polygon.Fill = New SolidBrush(Color.Transparent)
                    polygon.IsHitTestVisible = False
            End Select
            OVAreas.Polygons.Add(polygon)
            If aArea Is CurrentArea Then
                polygon.IsVisible = False

            Else
                polygon.IsVisible = True
            End If
            polygon.IsVisible = True
            AreasOfPoly.Add(polygon, aArea)
            PoliesOfArea.Add(aArea, polygon)
        Next

        ' Selection falls back to the first area in dictionary order, whatever was selected before
        ' the rebuild.
        If Areas.Values.Count > 0 Then
            CurrentArea = Areas.Values.First
        Else
            CurrentArea = Nothing
        End If

        ' Builds the markers and segments of the selected area into OVCurrentArea for the current
        ' mode.
        RefreshCurrentAreaProperties()

    End Sub

    ''' <summary>
    ''' Anzeige der digitalisierten Fläche
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DigitizeArea()

        ' With no current area, nothing is built and OVCurrentArea stays the empty overlay created
        ' by RefreshAreas.
        If CurrentArea IsNot Nothing Then
            OVCurrentArea = New GMap.NET.WindowsForms.GMapOverlay
            Dim marker As GMap.NET.WindowsForms.GMapMarker = Nothing

            'polygon
            With CurrentArea
                Dim polygon As New GMap.NET.WindowsForms.GMapPolygon(.Points, .Name)
                polygon.Stroke = New System.Drawing.Pen(Color.Magenta)
                polygon.Fill = New SolidBrush(Color.FromArgb(32, Color.Magenta))
                polygon.IsHitTestVisible = False
            End With

            ' Edges and LinesOfRoute are replaced here, so indices always refer to the point order
            ' of this build.
            Dim P = CurrentArea.Points.ToArray
            LinesOfRoute = New Dictionary(Of GMap.NET.WindowsForms.GMapRoute, System.Drawing.Point)
            Edges = New Dictionary(Of GMap.NET.WindowsForms.GMapMarker, Integer)

            ' The reference marker goes into the overlay only, not into Edges, so enter and click
            ' handlers ignore it.
            If Not ReferencePoint.IsEmpty Then
                marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(ReferencePoint, GMap.NET.WindowsForms.Markers.GMarkerGoogleType.gray_small)
                Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                Tooltip.Fill = Brushes.Transparent
                Tooltip.Stroke = Pens.Transparent
                Tooltip.Foreground = Brushes.Black
                Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                marker.ToolTip = Tooltip
                marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                marker.ToolTipText = "Referenz"
                OVCurrentArea.Markers.Add(marker)
            End If

            ' Marker colour encodes order: red for the first point, yellow for the last and blue
            ' in between; with one point, Case 0 matches first and the marker is red.
            For i = 0 To P.Count - 1
                Select Case i
                    Case 0
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.red_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        Select Case Mode
                            Case DigitizerMode.Point, DigitizerMode.Vector
                                marker.ToolTipText = "Position"
                            Case Else
                                marker.ToolTipText = "1"
                        End Select
                    Case P.Count - 1
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.yellow_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        marker.ToolTipText = "P"
                        marker.ToolTipText = P.Count.ToString
                    Case Else
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.blue_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        marker.ToolTipText = (i + 1).ToString
                End Select
                ' Markers built during a drag are not hit-testable; MouseUp clears Dragging before
                ' it redraws, so the normal rebuild makes them clickable again.
                marker.IsHitTestVisible = Not Dragging
                Edges.Add(marker, i)
                OVCurrentArea.Markers.Add(marker)

                ' The segment from the last corner wraps to index 0 to close the ring, e.g. four
                ' corners give routes 0:1, 1:2, 2:3 and 3:0.
                Dim j As Integer = i + 1
                Dim LP As New List(Of GMap.NET.PointLatLng)
                If j >= P.Count Then j = 0
                LP.Add(P(i))
                LP.Add(P(j))
                ' The route name carries its end indices as text; the handlers use LinesOfRoute
                ' for the indices, not the name.
                Dim LRoute As New GMap.NET.WindowsForms.GMapRoute(LP, i.ToString & ":" & j.ToString)
                LinesOfRoute.Add(LRoute, New System.Drawing.Point(i, j))
                LRoute.IsHitTestVisible = Not Dragging
                OVCurrentArea.Routes.Add(LRoute)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Anzeige der digitalisierten Linie
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DigitizeLine()

        ' Same marker scheme as DigitizeArea, but the polyline stays open.
        If CurrentArea IsNot Nothing Then
            OVCurrentArea = New GMap.NET.WindowsForms.GMapOverlay
            Dim marker As GMap.NET.WindowsForms.GMapMarker = Nothing

            'polygon
            With CurrentArea
                Dim polygon As New GMap.NET.WindowsForms.GMapPolygon(.Points, .Name)
                polygon.Stroke = New System.Drawing.Pen(Color.Gray)
                polygon.Stroke.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                polygon.Fill = New SolidBrush(Color.FromArgb(32, Color.Gray))
                polygon.IsHitTestVisible = False
            End With

            Dim P = CurrentArea.Points.ToArray
            LinesOfRoute = New Dictionary(Of GMap.NET.WindowsForms.GMapRoute, System.Drawing.Point)
            Edges = New Dictionary(Of GMap.NET.WindowsForms.GMapMarker, Integer)

            If Not ReferencePoint.IsEmpty Then
                marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(ReferencePoint, GMap.NET.WindowsForms.Markers.GMarkerGoogleType.gray_small)
                Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                Tooltip.Fill = Brushes.Transparent
                Tooltip.Stroke = Pens.Transparent
                Tooltip.Foreground = Brushes.Black
                Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                marker.ToolTip = Tooltip
                marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                marker.ToolTipText = "Referenz"
                OVCurrentArea.Markers.Add(marker)
            End If

            For i = 0 To P.Count - 1
                Select Case i
                    Case 0
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.red_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        Select Case Mode
                            Case DigitizerMode.Point, DigitizerMode.Vector
                                marker.ToolTipText = "Position"
                            Case Else
                                marker.ToolTipText = "1"
                        End Select
                    Case P.Count - 1
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.yellow_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        marker.ToolTipText = "P"
                        marker.ToolTipText = P.Count.ToString
                    Case Else
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.blue_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        marker.ToolTipText = (i + 1).ToString
                End Select
                marker.IsHitTestVisible = Not Dragging
                Edges.Add(marker, i)
                OVCurrentArea.Markers.Add(marker)

                Dim j As Integer = i + 1
                Dim LP As New List(Of GMap.NET.PointLatLng)
                ' Segments exist only between consecutive points and never close, e.g. three
                ' points give routes 0:1 and 1:2.
                If i < P.Count - 1 Then
                    LP.Add(P(i))
                    LP.Add(P(j))
                    Dim LRoute As New GMap.NET.WindowsForms.GMapRoute(LP, i.ToString & ":" & j.ToString)
                    LinesOfRoute.Add(LRoute, New System.Drawing.Point(i, j))
                    LRoute.IsHitTestVisible = Not Dragging
                    OVCurrentArea.Routes.Add(LRoute)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Anzeige des digitalisierten Punktes
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DigitizePoint()

        ' Point mode draws markers only and builds no segments.
        If CurrentArea IsNot Nothing Then
            OVCurrentArea = New GMap.NET.WindowsForms.GMapOverlay
            Dim marker As GMap.NET.WindowsForms.GMapMarker = Nothing

            'polygon
            With CurrentArea
                Dim polygon As New GMap.NET.WindowsForms.GMapPolygon(.Points, .Name)
                polygon.IsHitTestVisible = False
            End With

            Dim P = CurrentArea.Points.ToArray
            LinesOfRoute = New Dictionary(Of GMap.NET.WindowsForms.GMapRoute, System.Drawing.Point)
            Edges = New Dictionary(Of GMap.NET.WindowsForms.GMapMarker, Integer)

            If Not ReferencePoint.IsEmpty Then
                marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(ReferencePoint, GMap.NET.WindowsForms.Markers.GMarkerGoogleType.gray_small)
                Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                Tooltip.Fill = Brushes.Transparent
                Tooltip.Stroke = Pens.Transparent
                Tooltip.Foreground = Brushes.Black
                Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                marker.ToolTip = Tooltip
                marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                marker.ToolTipText = "Referenz"
                OVCurrentArea.Markers.Add(marker)
            End If

            ' With one point, only the red Position marker is built; with two, the second point is
            ' the yellow marker labelled P.
            For i = 0 To P.Count - 1
                Select Case i
                    Case 0
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.red_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        Select Case Mode
                            Case DigitizerMode.Point, DigitizerMode.Vector
                                marker.ToolTipText = "Position"
                            Case Else
                                marker.ToolTipText = "1"
                        End Select
                    Case P.Count - 1
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.yellow_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        marker.ToolTipText = "P"
                    Case Else
                End Select
                marker.IsHitTestVisible = Not Dragging
                Edges.Add(marker, i)
                OVCurrentArea.Markers.Add(marker)

                Dim j As Integer = i + 1
                Dim LP As New List(Of GMap.NET.PointLatLng)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Draws the position (red) and the direction point (yellow, labelled Richtung) joined by one
    ''' line that cannot be clicked, so segment double clicks cannot insert points here.
    ''' </summary>
    Private Sub DigitizeVector()

        If CurrentArea IsNot Nothing Then
            OVCurrentArea = New GMap.NET.WindowsForms.GMapOverlay
            Dim marker As GMap.NET.WindowsForms.GMapMarker = Nothing

            'polygon
            With CurrentArea
                Dim polygon As New GMap.NET.WindowsForms.GMapPolygon(.Points, .Name)
                polygon.Stroke = New System.Drawing.Pen(Color.Gray, 1)
                polygon.Stroke.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                polygon.Fill = New SolidBrush(Color.Transparent)
                polygon.IsHitTestVisible = False
            End With

            Dim P = CurrentArea.Points.ToArray
            LinesOfRoute = New Dictionary(Of GMap.NET.WindowsForms.GMapRoute, System.Drawing.Point)
            Edges = New Dictionary(Of GMap.NET.WindowsForms.GMapMarker, Integer)

            If Not ReferencePoint.IsEmpty Then
                marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(ReferencePoint, GMap.NET.WindowsForms.Markers.GMarkerGoogleType.gray_small)
                Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                Tooltip.Fill = Brushes.Transparent
                Tooltip.Stroke = Pens.Transparent
                Tooltip.Foreground = Brushes.Black
                Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                marker.ToolTip = Tooltip
                marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                marker.ToolTipText = "Referenz"
                OVCurrentArea.Markers.Add(marker)
            End If

            For i = 0 To P.Count - 1
                Select Case i
                    Case 0
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.red_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        Select Case Mode
                            Case DigitizerMode.Point, DigitizerMode.Vector
                                marker.ToolTipText = "Position"
                            Case Else
                                marker.ToolTipText = "1"
                        End Select
                    Case P.Count - 1
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.yellow_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        marker.ToolTipText = "Richtung"
                    Case Else
                        marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(i), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.blue_small)
                        Dim Tooltip As New GMap.NET.WindowsForms.GMapToolTip(marker)
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                        Tooltip.Foreground = Brushes.Black
                        Tooltip.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                        marker.ToolTip = Tooltip
                        marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                        marker.ToolTipText = (i + 1).ToString
                End Select
                marker.IsHitTestVisible = Not Dragging
                Edges.Add(marker, i)
                OVCurrentArea.Markers.Add(marker)

                Dim j As Integer = i + 1
                Dim LP As New List(Of GMap.NET.PointLatLng)
                ' From the second point on, each step draws the segment back to the previous
                ' point, e.g. two points give one line from position to direction.
                If i > 0 Then
                    LP.Add(P(i - 1))
                    LP.Add(P(j - 1))
                    Dim LRoute As New GMap.NET.WindowsForms.GMapRoute(LP, i.ToString & ":" & j.ToString)
                    LinesOfRoute.Add(LRoute, New System.Drawing.Point(i, j))
                    LRoute.IsHitTestVisible = False
                    OVCurrentArea.Routes.Add(LRoute)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Anzeige der digitalisierten Richtung mit Sektorbegrenzung
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DigitizeDirectionWithSector()

        ' Expects at least four points, because indices 0 to 3 are read without checks: 0 is the
        ' position, 1 the direction, 3 the left sector limit and 2 the right sector limit.
        If CurrentArea IsNot Nothing Then
            OVCurrentArea = New GMap.NET.WindowsForms.GMapOverlay
            Dim marker As GMap.NET.WindowsForms.GMapMarker = Nothing
            Dim tt As GMap.NET.WindowsForms.GMapToolTip = Nothing
            Dim Punkte As List(Of GMap.NET.PointLatLng) = Nothing
            Dim Route As GMap.NET.WindowsForms.GMapRoute = Nothing
            Dim x As Integer = 0

            'polygon
            With CurrentArea
                Dim polygon As New GMap.NET.WindowsForms.GMapPolygon(.Points, .Name)
                polygon.Stroke = New System.Drawing.Pen(Color.Gray, 1)
                polygon.Stroke.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                polygon.Fill = New SolidBrush(Color.Transparent)
                polygon.IsHitTestVisible = False
            End With

            Dim P = CurrentArea.Points.ToArray
            LinesOfRoute = New Dictionary(Of GMap.NET.WindowsForms.GMapRoute, System.Drawing.Point)
            Edges = New Dictionary(Of GMap.NET.WindowsForms.GMapMarker, Integer)

            If Not ReferencePoint.IsEmpty Then
                marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(ReferencePoint, GMap.NET.WindowsForms.Markers.GMarkerGoogleType.gray_small)
                tt = New GMap.NET.WindowsForms.GMapToolTip(marker)
                tt.Fill = Brushes.Transparent
                tt.Stroke = Pens.Transparent
                tt.Foreground = Brushes.Black
                tt.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
                marker.ToolTip = tt
                marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
                marker.ToolTipText = "Referenz"
                OVCurrentArea.Markers.Add(marker)
            End If

            ' Index 0 gets the red Position marker and no segment of its own; every line below
            ' starts at it.
            x = 0
            marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(x), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.red_small)
            tt = New GMap.NET.WindowsForms.GMapToolTip(marker)
            tt.Fill = Brushes.Transparent
            tt.Stroke = Pens.Transparent
            tt.Foreground = Brushes.Black
            tt.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
            marker.ToolTip = tt
            marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
            marker.ToolTipText = "Position"
            marker.IsHitTestVisible = Not Dragging
            Edges.Add(marker, x)
            OVCurrentArea.Markers.Add(marker)

            ' The direction line joins point 0 to point 1 and is registered as 0:1.
            x = 1
            marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(x), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.yellow_small)
            tt = New GMap.NET.WindowsForms.GMapToolTip(marker)
            tt.Fill = Brushes.Transparent
            tt.Stroke = Pens.Transparent
            tt.Foreground = Brushes.Black
            tt.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
            marker.ToolTip = tt
            marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
            marker.ToolTipText = "Richtung"
            marker.IsHitTestVisible = Not Dragging
            Edges.Add(marker, x)
            OVCurrentArea.Markers.Add(marker)
            Punkte = New List(Of GMap.NET.PointLatLng)
            Punkte.Add(P(0))
            Punkte.Add(P(1))
            Route = New GMap.NET.WindowsForms.GMapRoute(Punkte, 0.ToString & ":" & x.ToString)
            LinesOfRoute.Add(Route, New System.Drawing.Point(0, x))
            Route.IsHitTestVisible = False
            OVCurrentArea.Routes.Add(Route)

            ' Index 3 is the left limit, matching EvalCardinalDirections, which builds the left
            ' span from P0P3.
            x = 3
            marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(x), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.orange_small)
            tt = New GMap.NET.WindowsForms.GMapToolTip(marker)
            tt.Fill = Brushes.Transparent
            tt.Stroke = Pens.Transparent
            tt.Foreground = Brushes.Black
            tt.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
            marker.ToolTip = tt
            marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
            marker.ToolTipText = "Sektor links"
            marker.IsHitTestVisible = Not Dragging
            Edges.Add(marker, x)
            OVCurrentArea.Markers.Add(marker)
            Punkte = New List(Of GMap.NET.PointLatLng)
            Punkte.Add(P(0))
            Punkte.Add(P(x))
            Route = New GMap.NET.WindowsForms.GMapRoute(Punkte, 0.ToString & ":" & x.ToString)
            LinesOfRoute.Add(Route, New System.Drawing.Point(0, x))
            Route.IsHitTestVisible = False
            OVCurrentArea.Routes.Add(Route)

            ' Index 2 is the right limit, used for the right span from P0P2; both sector markers
            ' share the orange colour.
            x = 2
            marker = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(P(x), GMap.NET.WindowsForms.Markers.GMarkerGoogleType.orange_small)
            tt = New GMap.NET.WindowsForms.GMapToolTip(marker)
            tt.Fill = Brushes.Transparent
            tt.Stroke = Pens.Transparent
            tt.Foreground = Brushes.Black
            tt.Offset = New System.Drawing.Point(-marker.ToolTipPosition.X - 6, -marker.ToolTipPosition.Y - 6)
            marker.ToolTip = tt
            marker.ToolTipMode = GMap.NET.WindowsForms.MarkerTooltipMode.Always
            marker.ToolTipText = "Sektor rechts"
            marker.IsHitTestVisible = Not Dragging
            Edges.Add(marker, x)
            OVCurrentArea.Markers.Add(marker)
            Punkte = New List(Of GMap.NET.PointLatLng)
            Punkte.Add(P(0))
            Punkte.Add(P(x))
            Route = New GMap.NET.WindowsForms.GMapRoute(Punkte, 0.ToString & ":" & x.ToString)
            LinesOfRoute.Add(Route, New System.Drawing.Point(0, x))
            Route.IsHitTestVisible = False
            OVCurrentArea.Routes.Add(Route)
        End If
    End Sub

    ''' <summary>
    ''' Baut die Anzeige des aktuellen Areals je nach Erfassungsmodus neu auf
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshCurrentAreaProperties()
        ' Chooses the builder for the fixed mode; each builder resets Edges and LinesOfRoute for
        ' the current area.
        Select Case Mode
            Case DigitizerMode.Area
                DigitizeArea()
            Case DigitizerMode.Line
                DigitizeLine()
            Case DigitizerMode.Point
                DigitizePoint()
            Case DigitizerMode.Vector
                DigitizeVector()

            Case DigitizerMode.SectorAroundDirection
                DigitizeDirectionWithSector()
        End Select
    End Sub
    ''' <summary>
    ''' Itegriert die Areale in die Gmap-Ansicht
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshMap()
        Windows.Forms.Cursor.Show()
        ' Applies the chosen provider each time, so a new combo choice shows on the next redraw.
        Elribex.Foundation.Controls.COne.Cartographics.GMapProvider.SetGMapProvider(gmapMAP, GMapProvider)
        gmapMAP.MapScaleInfoEnabled = ShowScale

        ' Overlays are re-added in drawing order: background first, then all areas, then the
        ' selected area's markers on top.
        gmapMAP.Overlays.Clear()
        If BackgroundOverlays IsNot Nothing AndAlso BackgroundOverlays.Count > 0 Then
            ' Caller-supplied background overlays are made visible and excluded from hit testing,
            ' so they never catch clicks meant for markers.
            For Each OV In BackgroundOverlays
                OV.IsVisibile = True
                OV.IsHitTestVisible = False
                gmapMAP.Overlays.Add(OV)
            Next
        End If

        gmapMAP.Overlays.Add(OVAreas)
        gmapMAP.Overlays.Add(OVCurrentArea)

        Dim OV1 = gmapMAP.Overlays.FirstOrDefault
        gmapMAP.Visible = True
        gmapMAP.Refresh()
        gmapMAP.Update()
        gmapMAP.SuspendLayout()
        ' Raising and lowering zoom by one leaves the value unchanged while passing through a zoom
        ' change of the control.
        gmapMAP.Zoom = gmapMAP.Zoom + 1
        gmapMAP.Zoom = gmapMAP.Zoom - 1
        gmapMAP.ResumeLayout()
    End Sub

    Private Sub ribchkShowScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribchkShowScale.CheckedChanged
        ' Ignored during programmatic updates; a user toggle of the scale redraws the whole form.
        If InternalCall Then Exit Sub

        ShowScale = ribchkShowScale.Checked
        RefreshControls()
    End Sub

#End Region
#Region "Interner Steuercode"

    ''' <summary>
    ''' Klick auf Polygon
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gmapMAP_OnPolygonClick(ByVal item As GMap.NET.WindowsForms.GMapPolygon, ByVal e As Windows.Forms.MouseEventArgs) Handles gmapMAP.OnPolygonClick
        ' Left click outside a drag selects the clicked polygon's area and clears the corner
        ' selection; the lookup assumes the polygon came from the last RefreshAreas.
        If Not Dragging AndAlso e.Button = Windows.Forms.MouseButtons.Left Then

            CurrentArea = AreasOfPoly(item)
            CurrentMarker = Nothing
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Doppeltklick auf Strecke
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gmapMAP_OnRouteDoubleClick(ByVal item As GMap.NET.WindowsForms.GMapRoute, ByVal e As Windows.Forms.MouseEventArgs) Handles gmapMAP.OnRouteDoubleClick
        ' Only Line and Area modes insert points; the other modes ignore a double click.
        If Not Dragging Then
            Select Case Mode
                Case DigitizerMode.Point, DigitizerMode.Vector, DigitizerMode.SectorAroundDirection
                Case Else
                    Dim Punkte() As GMap.NET.PointLatLng
                    Punkte = CurrentArea.Points.ToArray
                    Dim p1 As Integer = LinesOfRoute(item).X
                    Dim p2 As Integer = LinesOfRoute(item).Y
                    ' The new point is the arithmetic mean of both ends in degrees, e.g. (51.0,
                    ' 6.0) and (51.2, 6.4) give (51.1, 6.2).
                    Dim p0 As New GMap.NET.PointLatLng((Punkte(p1).Lat + Punkte(p2).Lat) / 2, (Punkte(p1).Lng + Punkte(p2).Lng) / 2)
                    ' Insertion at the end index puts the point between the two ends; for the
                    ' closing segment of a polygon the end index is 0, so the new point becomes
                    ' the first corner.
                    CurrentArea.Points.Insert(p2, p0)

                    CurrentLine = System.Drawing.Point.Empty
                    RefreshControls()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Anzeichen der interaktiven Veränderungen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gmapMAP_OnMouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles gmapMAP.MouseMove
        ' MouseMove is declared with EventArgs, so the argument is cast to MouseEventArgs for its
        ' button and position.
        Dim aE As Windows.Forms.MouseEventArgs = DirectCast(e, Windows.Forms.MouseEventArgs)
        Dim isSelected As Boolean = False
        Dim aP As Windows.Forms.MouseEventArgs = DirectCast(e, Windows.Forms.MouseEventArgs)

        'Position des Mauszeigers
        Dim P = gmapMAP.FromLocalToLatLng(aP.X, aP.Y)
        ' Readout for the cursor, projected in the UTM zone of the cursor's longitude.
        Dim _Zone As Integer = Elribex.Foundation.Cartographics.Cartographics.GetUTMZone(P.Lng)
        Dim geo As New GeodeticPoint(P.Lng, P.Lat, 0.0)
        Dim pla As PlanePoint = CoordinateSystems.ProjectSPH2UTM(geo, GeoDatum.WGS84, CShort(_Zone))

        ribtxtLatitude.Text = Format(P.Lat, "0.00000") & " °"
        ribtxtLongitude.Text = Format(P.Lng, "0.00000") & " °"

        ribtxtEasting.Text = Format(pla.Easting, "0.0") & " m"
        ribtxtNorthing.Text = Format(pla.Northing, "0.0") & " m"

        ribtxtUTMMessage.Text = Replace(CoordinateSystems.ProjectUTM2UTMREF(pla.x, pla.y, CShort(_Zone), GeoDatum.WGS84, 5, True), " ", "")

        ' Offsets to the reference point are taken in the cursor's zone, e.g. dx 30 m and dy 40 m
        ' give a distance of 50 m.
        If Not ReferencePoint.IsEmpty Then
            Dim geoR As New GeodeticPoint(ReferencePoint.Lng, ReferencePoint.Lat)
            Dim plaR As PlanePoint = CoordinateSystems.ProjectSPH2UTM(geoR, GeoDatum.WGS84, CShort(_Zone))

            Dim geoC As New GeodeticPoint(P.Lng, P.Lat)
            Dim plaC As PlanePoint = CoordinateSystems.ProjectSPH2UTM(geoC, GeoDatum.WGS84, CShort(_Zone))

            ribtxtDistanceReReferenceX.Text = Format(plaC.x - plaR.x, "0.0") & " m"
            ribtxtDistanceReReferenceY.Text = Format(plaC.y - plaR.y, "0.0") & " m"

            ribtxtDistanceReReference.Text = Format(Math.Sqrt(Math.Pow((plaC.x - plaR.x), 2) + Math.Pow((plaC.y - plaR.y), 2)), "0.0") & " m"
        End If

        ' Any exception during the drag update is caught and discarded, and that move event then
        ' changes nothing further.
        Try
            If Dragging AndAlso CurrentArea IsNot Nothing Then
                ' Plain left drag moves only the selected corner: the working list is replaced
                ' with a copy holding the new position, then the polygon, marker and direction
                ' values follow.
                If aE.Button = Windows.Forms.MouseButtons.Left And Not ShiftMode Then
                    Dim Pts() As GMap.NET.PointLatLng = CurrentArea.Points.ToArray
                    Pts(Edges(CurrentMarker)) = P
                    CurrentArea.Points = Pts.ToList
                    PoliesOfArea(CurrentArea).Points(Edges(CurrentMarker)) = P
                    CurrentMarker.Position = P
                    gmapMAP.UpdateMarkerLocalPosition(CurrentMarker)
                    OVTemp = New GMap.NET.WindowsForms.GMapOverlay
                    Dim tmpPoly = New GMap.NET.WindowsForms.GMapPolygon(ClonePoints(PoliesOfArea(CurrentArea).Points), "temp")
                    tmpPoly.Stroke = Pens.AntiqueWhite
                    tmpPoly.Fill = New SolidBrush(Color.FromArgb(32, Color.Aqua))
                    tmpPoly.IsHitTestVisible = False
                    tmpPoly.IsVisible = True
                    gmapMAP.UpdatePolygonLocalPosition(tmpPoly)
                    gmapMAP.UpdatePolygonLocalPosition(PoliesOfArea(CurrentArea))
                    EvalCardinalDirections()
                End If


                ' Ctrl drag shifts all points by the pixel offset between the selected corner and
                ' the cursor, e.g. corner at (100,100) and cursor at (110,95) give DX 10 and DY -5
                ' for every point.
                If ShiftMode Then
                    Dim Pts() As GMap.NET.PointLatLng = CurrentArea.Points.ToArray
                    Dim p0 As GMap.NET.PointLatLng = Pts(Edges(CurrentMarker))
                    Dim p1 As GMap.NET.GPoint = gmapMAP.FromLatLngToLocal(p0)
                    Dim p2 As GMap.NET.GPoint = gmapMAP.FromLatLngToLocal(P)
                    Dim DX As Long = p2.X - p1.X
                    Dim DY As Long = p2.Y - p1.Y

                    Dim LocalPoints As New List(Of GMap.NET.PointLatLng)
                    For i = 0 To Pts.Count - 1
                        Dim p3 As GMap.NET.GPoint = gmapMAP.FromLatLngToLocal(Pts(i))
                        ' Each point is moved in screen pixels and converted back to latitude and
                        ' longitude, so the shift follows the current zoom and projection.
                        LocalPoints.Add(gmapMAP.FromLocalToLatLng(CInt(DX + p3.X), CInt(DY + p3.Y)))
                    Next
                    CurrentArea.Points = LocalPoints
                    ' RefreshAreas makes the first area current, so both assignments normally hit
                    ' the same object.
                    Areas.Values.First.Points = LocalPoints

                    Pts(Edges(CurrentMarker)) = P
                    CurrentMarker.Position = P
                    gmapMAP.UpdateMarkerLocalPosition(CurrentMarker)
                    OVTemp = New GMap.NET.WindowsForms.GMapOverlay
                    Dim tmpPoly = New GMap.NET.WindowsForms.GMapPolygon(ClonePoints(Pts.ToList), "temp")
                    tmpPoly.Stroke = Pens.AntiqueWhite
                    tmpPoly.Fill = New SolidBrush(Color.FromArgb(32, Color.Aqua))
                    tmpPoly.IsHitTestVisible = False
                    tmpPoly.IsVisible = True
                    gmapMAP.UpdatePolygonLocalPosition(tmpPoly)
                    gmapMAP.UpdatePolygonLocalPosition(PoliesOfArea(CurrentArea))
                End If
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Beginn der interaktiven Veränderung
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gmapMAP_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gmapMAP.MouseDown
        ' A drag starts only over the corner that OnMarkerEnter selected; switching hit testing
        ' off keeps other markers and segments from reacting while it moves.
        If Not Dragging AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
            If CurrentMarker IsNot Nothing AndAlso CurrentMarker.IsMouseOver Then
                Dragging = True
                SetHitTest(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drücken der Aktivierungstaste für Veränderung einer kompletten Fläche bzw. einer Verschiebung der Mittellinie einer Linie
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gmapMAP_keyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gmapMAP.KeyDown
        ' ShiftMode follows the Control modifier of each key press on the map.
        ShiftMode = e.Control
    End Sub

    ''' <summary>
    ''' Loslasssen der Aktivierungstaste für Veränderung einer kompletten Fläche bzw. einer Verschiebung der Mittellinie einer Linie
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gmapMAP_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gmapMAP.KeyUp
        ' Releasing any key on the map ends the whole-area shift mode.
        ShiftMode = False
    End Sub

    ''' <summary>
    ''' Schaltet den Bereich der Interaktion
    ''' </summary>
    ''' <param name="Mode"></param>
    ''' <remarks></remarks>
    Private Sub SetHitTest(ByVal Mode As Boolean)
        ' Switches hit testing for every area polygon, every segment and every corner marker
        ' together.
        For Each Poly As GMap.NET.WindowsForms.GMapPolygon In PoliesOfArea.Values
            Poly.IsHitTestVisible = Mode
        Next
        For Each Rao As GMap.NET.WindowsForms.GMapRoute In LinesOfRoute.Keys
            Rao.IsHitTestVisible = Mode
        Next
        For Each Edge As GMap.NET.WindowsForms.GMapMarker In Edges.Keys
            Edge.IsHitTestVisible = Mode
        Next
    End Sub

    ''' <summary>
    ''' Ende einer interaktiven Veränderung
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gmapMAP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gmapMAP.MouseUp
        ' Ends a drag: clears the temporary overlay, restores hit testing, then rebuilds
        ' everything from the edited points.
        If Dragging Then
            gmapMAP.Cursor = Windows.Forms.Cursors.Arrow
            Windows.Forms.Cursor.Show()
            If OVTemp IsNot Nothing Then
                OVTemp.Clear()
                OVTemp.IsVisibile = False
            End If

            SetHitTest(True)

            ' Dragging must be False before RefreshControls, because the rebuild sets each
            ' marker's hit testing to Not Dragging.
            Dragging = False
            RefreshControls()
        End If
    End Sub

    Private Sub gmapMAP_OnMarkerEnter(ByVal item As GMap.NET.WindowsForms.GMapMarker) Handles gmapMAP.OnMarkerEnter
        ' Only corners of the current area become selected; during a drag the selection stays on
        ' the dragged marker.
        If Not Dragging AndAlso Edges.Keys.Contains(item) Then
            CurrentMarker = item
        End If
    End Sub

    Private Sub gmapMAP_OnMarkerClick(ByVal item As GMap.NET.WindowsForms.GMapMarker, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gmapMAP.OnMarkerClick
        ' Only a right click on a corner marker offers deletion.
        If e.Button <> Windows.Forms.MouseButtons.Right OrElse Not Edges.ContainsKey(item) Then Exit Sub
        Select Case Mode
            ' Point, Vector and sector modes always keep their points, so a click only shows a notice.
            Case DigitizerMode.Point, DigitizerMode.Vector, DigitizerMode.SectorAroundDirection
                MSGBox("Der Punkt kann nicht gelöscht werden.", MsgBoxStyle.Exclamation, "Hinweis", "", "")
                Exit Sub
        End Select

        ' Lines keep at least two points after deletion, and the other modes keep at least three.
        ' Point, Vector and sector modes never reach this line.
        If (Mode = DigitizerMode.Line AndAlso CurrentArea.Points.Count > 2) OrElse (Mode <> DigitizerMode.Line) AndAlso CurrentArea.Points.Count > 3 Then
            If MsgBoxResult.Yes = MSGBox("Möchten Sie den Punkt wirklich löschen?", CType(MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, MsgBoxStyle), "Sicherheitsabfrage", "", "") Then
                ' The clicked marker becomes CurrentMarker so the delete handler removes this
                ' corner by its index; declining the prompt clears the selection.
                CurrentMarker = item
                ribbutPointDelete_Click(item, New EventArgs)
            Else
                CurrentMarker = Nothing
            End If
        End If
    End Sub
#End Region
#End Region

#Region "Fläche bearbeiten"
#Region "Bereich 'Fläche'"
    Private Sub ribtogNewArea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribtogNewArea.PressedChanged
        ' Updates the flag only; RefreshStatus applies it to the buttons on the next redraw.
        NewAreaMode = ribtogNewArea.Pressed
    End Sub

    Private Sub ribbutAreaDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribbutAreaDelete.Click
        ' Removes the area by name; the redraw then selects the first remaining area.
        Areas.Remove(CurrentArea.Name)
        CurrentArea = Nothing
        RefreshControls()
    End Sub

    Private Sub ribbutPointDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribbutPointDelete.Click
        ' Lines need more than two points and every other mode more than three, e.g. a three-point
        ' line may lose a point but a three-corner polygon may not.
        If (Mode = DigitizerMode.Line AndAlso CurrentArea.Points.Count > 2) OrElse CurrentArea.Points.Count > 3 Then
            Dim P() = CurrentArea.Points.ToArray
            Dim Punkt As GMap.NET.PointLatLng = P(Edges(CurrentMarker))
            ' List.Remove deletes the first point with equal coordinates, so with duplicate
            ' corners the earlier one goes, whatever its index.
            CurrentArea.Points.Remove(Punkt)
            ' CurrentArea is the entry stored under its name, so this swaps in a copied list of
            ' the remaining points.
            Areas(CurrentArea.Name).Points = ClonePoints(CurrentArea.Points)
            RefreshControls()
        End If
    End Sub

    Private Sub ribbutAreaReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribbutAreaReset.Click
        If CurrentArea IsNot Nothing Then
            ' Re-adds a copy of the backup under the same name; AddArea keeps the existing backup,
            ' so repeated resets restore the same points.
            Areas.Remove(CurrentArea.Name)
            AddArea(CurrentArea.Name, ClonePoints(AreasBackUp(CurrentArea.Name).Points))
            CurrentArea = Nothing
            RefreshControls()
        End If
    End Sub

    ''' <summary>
    ''' Shoelace formula over the projected corners, closing from the last point back to the first.
    ''' The sum is signed: for (x,y) = (0,0),(10,0),(10,10),(0,10) the sum is 200, while the reverse
    ''' order gives -200. The absolute value is taken, so both orders return 100. Fewer than three
    ''' points return 0.
    ''' </summary>
    Private Function GetAreaContent(ByVal Points() As GMap.NET.PointLatLng) As Double
        Dim Content = 0.0
        If Points.Count < 3 Then Return Content
        ' Corners are projected into the fixed zone and rounded to whole metres by GetUTMArray
        ' before summing, so the result reflects that rounding.
        Dim Punkte() As PlanePoint = GetUTMArray(Points)
        For i = 0 To Punkte.Count - 1
            Dim p1 As Integer = i + 1
            If p1 >= Punkte.Count Then p1 = 0
            Dim p0 As PlanePoint = Punkte(i)
            Dim p11 As PlanePoint = Punkte(p1)
            Content += (p0.y + p11.y) * (p0.x - p11.x)
        Next
        Content = Math.Abs(Content) / 2
        Return Content
    End Function

    ''' <summary>
    ''' Sums every side including the closing one from last to first, e.g. a 10 m square gives 40 m;
    ''' fewer than three points give 0.
    ''' </summary>
    Private Function GetAreaCircumference(ByVal Points() As GMap.NET.PointLatLng) As Double
        Dim Circumference = 0.0
        If Points.Count < 3 Then Return Circumference
        Dim Punkte() As PlanePoint = GetUTMArray(Points)
        For i = 0 To Punkte.Count - 1
            Dim p1 As Integer = i + 1
            If p1 >= Punkte.Count Then p1 = 0
            Dim p0 As PlanePoint = Punkte(i)
            Dim p11 As PlanePoint = Punkte(p1)
            Circumference += Math.Sqrt(Math.Pow((p0.y - p11.y), 2) + Math.Pow((p0.x - p11.x), 2))
        Next
        Return Circumference
    End Function
#End Region

#Region "Bereich 'Strecke'"
    ''' <summary>
    ''' Projects every point into the same UTM zone on WGS84 and rounds northing and easting to
    ''' whole metres; fewer than two points give Nothing, so callers check the count first.
    ''' </summary>
    Private Function GetUTMArray(ByVal Points() As GMap.NET.PointLatLng) As PlanePoint()
        If Points.Count < 2 Then Return Nothing
        ' One fixed zone for all points keeps distances between them in a single plane grid,
        ' whatever their longitude.
        Dim _Zone As Short = 32
        Dim H As Double = 0

        Dim aPoints As New List(Of PlanePoint)
        For Each P In Points
            Dim geo As New GeodeticPoint(P.Lng, P.Lat, H)
            Dim pla As PlanePoint = CoordinateSystems.ProjectSPH2UTM(geo, GeoDatum.WGS84, _Zone)
            Dim L As New Location(P.Lng, P.Lat, H, _Zone, GeoProjection.UTM, GeoDatum.WGS84)
            pla.Northing = Math.Round(pla.Northing, 0)
            pla.Easting = Math.Round(pla.Easting, 0)
            aPoints.Add(pla)
        Next

        Return aPoints.ToArray
    End Function

    ''' <summary>
    ''' Sums the open chain of segments without a closing side, e.g. (0,0), (3,4), (3,10) give 5 + 6
    ''' = 11 m.
    ''' </summary>
    Private Function GetRouteLength(ByVal Points() As GMap.NET.PointLatLng) As Double
        Dim Length = 0.0
        If Points.Count < 2 Then Return Length

        Dim Punkte() As PlanePoint = GetUTMArray(Points)
        For i = 0 To Punkte.Count - 2
            Dim p1 As Integer = i + 1
            Dim p0 As PlanePoint = Punkte(i)
            Dim p11 As PlanePoint = Punkte(p1)
            Length += Math.Sqrt(Math.Pow((p0.y - p11.y), 2) + Math.Pow((p0.x - p11.x), 2))
        Next
        Return Length
    End Function

    ''' <summary>
    ''' Straight distance from first to last projected point, e.g. (0,0) to (3,10) gives about 10.4
    ''' m; fewer than two points give 0.
    ''' </summary>
    Private Function GetRouteAirlineDistance(ByVal Points() As GMap.NET.PointLatLng) As Double
        Dim Length = 0.0
        If Points.Count < 2 Then Return Length

        Dim Punkte() As PlanePoint = GetUTMArray(Points)
        Dim p0 As PlanePoint = Punkte.ToList.First
        Dim p1 As PlanePoint = Punkte.ToList.Last
        Length = Math.Sqrt(Math.Pow((p0.y - p1.y), 2) + Math.Pow((p0.x - p1.x), 2))
        Return Length
    End Function
#End Region

#End Region

#Region "Ende der Erfassung"
    ''' <summary>
    ''' The form is hidden, not closed, so the caller can still read the edited points through
    ''' GetArea.
    ''' </summary>
    Private Sub ribbutAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribbutAccept.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Hide()
    End Sub

    ''' <summary>
    ''' Cancel also just hides the form; the working lists keep any edits, and only the dialog
    ''' result tells the caller to ignore them.
    ''' </summary>
    Private Sub ribbutCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribbutCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Hide()
    End Sub

    Private Sub ribbutHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribbutHelp.Click
        Dim Mitteilung As String = ""
        ' Divider1 ends a line and Divider2 adds an empty line between sections of the help text.
        Dim Divider1 = Chr(13) & Chr(10)
        Dim Divider2 = Chr(13) & Chr(10) & Chr(13) & Chr(10)

        Mitteilung &= "Auswählen einer Fläche oder einer Strecke" & Divider1
        Mitteilung &= "In die Fläche bzw. auf die Strecke klicken. Die Eckpunkte derAuswählen einer Fläche" & Divider2

        Mitteilung &= "Anzeige der ausgewählten Fläche oder Strecke" & Divider1
        Mitteilung &= "Die Punkte (Eckpunkte der Fläche bzw. die Stützpunkte der Strecke) werden mit Markern angezeigt. Die Geometrie beginnt bei dem roten Marker und endet bei dem gelben Marker. Die Zahlen oberhalb des Markers nummerieren die Punkte." & Divider2

        Mitteilung &= "Verschieben eines Punktes" & Divider1
        Mitteilung &= "Führen Sie den Mauszeiger über einen Punkt. Der Punkte wird mit einem Kreis umrandet, wenn er ausgewählt wird. Drücken Sie linke Maustaste und halten Sie diese gedrückt, während Sie den Punkt an den neuen Ort verschieben." & Divider2

        Mitteilung &= "Hinzufügen eines Punktes" & Divider1
        Mitteilung &= "Führen Sie den Mauszeiger über die Verbindslinie zwischen zwei Punkten. Die ausgewählte Linie wird hervorgehoben. Doppelklicken Sie, um einen neuen Punkt auf dieser Verbindungslinie hinzuzufügen." & Divider2

        Mitteilung &= "Löschen eines Punktes" & Divider1
        Mitteilung &= "Führen Sie den Mauszeiger über einen Punkt. Der Punkte wird mit einem Kreis umrandet, wenn er ausgewählt wird. Klicken Sie mit der rechten Maustaste, um den Punkt zu löschen." & Divider2

        Mitteilung &= "Verschieben der gesamten ausgewählten Fläche bzw. Strecke" & Divider1
        Mitteilung &= "Verfahren Sie wie beim Verschieben eines Punktes. Halten Sie dabei die STRG-Taste gedrückt. " & Divider2

        Mitteilung &= "Manuelles Eingeben einer UTM-Meldung" & Divider1
        Mitteilung &= "Falls ein Punkt gewählt ist (siehe Benennung der Anzeigegruppe), können Sie in die Textbox der UTM-Meldung einen neuen Wert für den Punkt eingeben. " & Divider1
        Mitteilung &= "Die Hintergrundfarbe wechselt auf Rot, falls die UTM-Meldung nicht gültig ist. Bei erfolgter Eingabe und gültiger UTM-Meldung ist die Hintergrundfarbe Grün. " & Divider1
        Mitteilung &= "Sie können durch Drücken der Taste 'ESCAPE' die Eingabe abbrechen. " & Divider1
        Mitteilung &= "Sie können durch Drücken der Taste 'RETURN' die Eingabe bei gültiger UTM-Meldung übernehmen. " & Divider1

        MSGBox(Mitteilung, MsgBoxStyle.Information, "Bedienhilfe", "", "")
    End Sub
#End Region

#Region "Bearbeitung des Punktes"
    Private Sub ribtxtUTMMessage1_ChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribtxtUTMMessage1.ChangeCommitted
        ' PointIndexOfInput is set by RefreshControls from the selected marker. It is -1 when no
        ' corner is selected, and then a committed grid reference is ignored. An invalid grid
        ' reference is ignored as well.
        If PointIndexOfInput > -1 AndAlso CoordinateSystems.IsValidUTMREF(ribtxtUTMMessage1.Text) Then
            ' Converts the committed grid reference to zone, easting and northing, then to WGS84
            ' latitude and longitude.
            Dim UTMMessage As String = ribtxtUTMMessage1.Text
            Dim Zone As Short = 0
            Dim Easting As Double = 0
            Dim Northing As Double = 0
            CoordinateSystems.ProjectUTMREF2UTM(UTMMessage, Easting, Northing, Zone, True)
            Dim sph As GeodeticPoint = CoordinateSystems.ProjectUTM2SPH(New PlanePoint(Zone, Easting, Northing), GeoDatum.WGS84)
            Dim gp As New GMap.NET.PointLatLng(sph.Lat, sph.Lon)
            Dim Punkte() As GMap.NET.PointLatLng
            Punkte = CurrentArea.Points.ToArray
            ' Replaces only the selected corner in a copied array, then writes the list, the area
            ' polygon and the marker so all three agree before the redraw.
            Punkte(PointIndexOfInput) = gp

            CurrentArea.Points = Punkte.ToList
            PoliesOfArea(CurrentArea).Points(PointIndexOfInput) = gp
            CurrentMarker.Position = gp
            gmapMAP.UpdateMarkerLocalPosition(CurrentMarker)

            ' RefreshControls sets PointIndexOfInput again from the selected marker, and the reset
            ' after it means the next commit is ignored until a corner is selected anew.
            RefreshControls()
            PointIndexOfInput = -1
        End If
    End Sub

    ''' <summary>
    ''' Colours the box on every keystroke: light green for a valid grid reference, salmon
    ''' otherwise.
    ''' </summary>
    Private Sub ribtxtUTMMessage1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribtxtUTMMessage1.TextChanged
        If CoordinateSystems.IsValidUTMREF(ribtxtUTMMessage1.Text) Then
            ribtxtUTMMessage1.TextBox.BackColor = Color.LightGreen
        Else
            ribtxtUTMMessage1.TextBox.BackColor = Color.Salmon
        End If
    End Sub

    ''' <summary>
    ''' Derives directions from point 0 to the following points; the number of points decides which
    ''' values exist.
    ''' </summary>
    Private Sub EvalCardinalDirections()
        Dim Count As Integer = 0
        Dim Punkte() As GMap.NET.PointLatLng = Nothing
        If CurrentArea IsNot Nothing AndAlso CurrentArea.Points IsNot Nothing Then
            Punkte = CurrentArea.Points.ToArray
            Count = Punkte.Count
        End If
        ' Two points give only the main direction, three add the right limit, four add the left
        ' limit; any other count sets all three to NaN.
        Select Case Count
            Case 2
                CardinalDirectionP0P1 = getCardinalDirectionInUTM(Punkte(0), Punkte(1))
                CardinalDirectionP0P2 = Double.NaN
                CardinalDirectionP0P3 = Double.NaN
            Case 3
                CardinalDirectionP0P1 = getCardinalDirectionInUTM(Punkte(0), Punkte(1))
                CardinalDirectionP0P2 = getCardinalDirectionInUTM(Punkte(0), Punkte(2))
                CardinalDirectionP0P3 = Double.NaN
            Case 4
                CardinalDirectionP0P1 = getCardinalDirectionInUTM(Punkte(0), Punkte(1))
                CardinalDirectionP0P2 = getCardinalDirectionInUTM(Punkte(0), Punkte(2))
                CardinalDirectionP0P3 = getCardinalDirectionInUTM(Punkte(0), Punkte(3))
            Case Else
                CardinalDirectionP0P1 = Double.NaN
                CardinalDirectionP0P2 = Double.NaN
                CardinalDirectionP0P3 = Double.NaN
        End Select

        ' The left span pairs the main direction with P0P3 and the right span with P0P2, matching
        ' the left and right sector markers at indices 3 and 2.
        CardinalDeltaToLeft = Elribex.Foundation.Cartographics.Cartographics.GetCardinalDifferenzAngleInDegree(CardinalDirectionP0P1, CardinalDirectionP0P3, False)
        CardinalDeltaToRight = Elribex.Foundation.Cartographics.Cartographics.GetCardinalDifferenzAngleInDegree(CardinalDirectionP0P1, CardinalDirectionP0P2, True)

        ' Each value is shown rounded to one decimal, e.g. 47.26 becomes 47.3°, or k.A. when it is
        ' NaN.
        If Double.IsNaN(CardinalDeltaToLeft) Then
            ribtxtDirectionDeltaLeft.Text = "k.A."
        Else
            ribtxtDirectionDeltaLeft.Text = Math.Round(CardinalDeltaToLeft, 1).ToString & "°"
        End If
        If Double.IsNaN(CardinalDeltaToRight) Then
            ribtxtDirectionDeltaRight.Text = "k.A."
        Else
            ribtxtDirectionDeltaRight.Text = Math.Round(CardinalDeltaToRight, 1).ToString & "°"
        End If
        If Double.IsNaN(CardinalDirectionP0P1) Then
            ribtxtDirection.Text = "k.A."
        Else
            ribtxtDirection.Text = Math.Round(CardinalDirectionP0P1, 1).ToString & "°"
        End If

    End Sub

    ''' <summary>
    ''' Projects both points, then takes the angle of the difference with Atan2 in degrees, e.g. dx
    ''' 0 and dy 100 give 90 and dx 100 and dy 0 give 0, before the library converts it to a
    ''' direction.
    ''' </summary>
    Private Function getCardinalDirectionInUTM(ByVal P1 As GMap.NET.PointLatLng, ByVal P2 As GMap.NET.PointLatLng) As Double
        Dim geoPoint1 As New GeodeticPoint(P1.Lng, P1.Lat, 0.0)
        Dim geoPoint2 As New GeodeticPoint(P2.Lng, P2.Lat, 0.0)
        Dim Pla1 = CoordinateSystems.ProjectSPH2UTM(geoPoint1, GeoDatum.WGS84, 0)
        Dim Pla2 = CoordinateSystems.ProjectSPH2UTM(geoPoint2, GeoDatum.WGS84, 0)

        Dim dx As Double = Pla2.x - Pla1.x
        Dim dy As Double = Pla2.y - Pla1.y

        ' Atan2 returns radians in the range -pi to pi, so the value passed on lies between -180
        ' and 180.
        Dim rad As Double = Math.Atan2(dy, dx)
        Return Elribex.Foundation.Cartographics.Cartographics.GetCardinalDirectionInDegree(rad * 180 / Math.PI)
    End Function

#End Region
    ''' <summary>
    ''' Sizes small and large ribbon icons from the form's icon sizes, sets a 20-pixel
    ''' application-menu icon, and assigns images to the five command buttons.
    ''' </summary>
    Private Sub SetIcons()
        Dim IconSizing As New Supplies.IconingSettings(SmallIconSize.Width)
        Dim IconSizingLarge As New Supplies.IconingSettings(LargeIconSize.Width)
        Dim IconSizingApplicationMenu As New Supplies.IconingSettings(20)

        Dim ApplicationMenuIcon As New C1.Framework.C1BitmapIcon With {.Source = Supplies.Iconing.GetImageAsPNG(Elribex.Resources.ShoMo.Ribbon.ControlImages.Beurteilung, IconSizingApplicationMenu, "", Nothing, False)}

        ApplicationMenuIcon.Size = New Size(20, 20)

        Ribbon.ApplicationMenu.IconSet.Clear()
        Ribbon.ApplicationMenu.IconSet.Add(ApplicationMenuIcon)
        Ribbon.ApplicationMenu.Text = ""

        ' Maps each ribbon button to its image; CompileIconSet builds the icon sets from this
        ' table.
        Dim IconHash As New Dictionary(Of C1.Win.Ribbon.RibbonItem, Object)
        Dim L0 As New List(Of C1.Win.Ribbon.RibbonItem)
        Dim L1 As New List(Of C1.Win.Ribbon.RibbonItem)
        Dim L2 As New List(Of C1.Win.Ribbon.RibbonItem)

        IconHash.Add(ribbutAccept, Elribex.Resources.ShoMo.Ribbon.ControlImages.Übernehmen)
        IconHash.Add(ribbutCancel, Elribex.Resources.ShoMo.Ribbon.ControlImages.Abbrechen)
        IconHash.Add(ribbutAreaDelete, Elribex.Resources.ShoMo.Ribbon.ControlImages.FlächeLöschen)
        IconHash.Add(ribbutAreaReset, Elribex.Resources.ShoMo.Ribbon.ControlImages.FlächeWiederherstellen)
        IconHash.Add(ribbutHelp, Elribex.Resources.ShoMo.Ribbon.ControlImages.Information)

        RibbonTools.CompileIconSet(IconHash, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Named point list edited by the form; its Points field holds the list object it was given,
    ''' without copying it.
    ''' </summary>
    Private Class Area
        ''' <summary>
        ''' Default name from the current time, replaced by the constructor argument in every
        ''' instance built here.
        ''' </summary>
        Public Name As String = "neu" & Now.ToString
        Public Points As New List(Of GMap.NET.PointLatLng)

        Public Sub New(ByVal Name As String, ByVal P As List(Of GMap.NET.PointLatLng))
            Me.Name = Name
            Points = P
        End Sub
    End Class

End Class
End Namespace
