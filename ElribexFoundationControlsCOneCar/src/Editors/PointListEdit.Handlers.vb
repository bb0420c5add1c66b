Imports System.IO
Imports System.Xml
Imports C1.Win.C1Chart
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Cartographics.OSM
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

Namespace Editors
Partial Public Class PointListEdit
    Inherits ccBaseRibbonForm

    ''' <summary>
    ''' Planes of the 2-D chart (combo ribcmbView, same order).
    ''' </summary>
    Public Enum View
        ''' <summary>
        ''' Handlers cast ribcmbView.SelectedIndex straight to View, and RefreshControls writes
        ''' SelectedView back as the index. The members must therefore keep the combo's order;
        ''' inserting one shifts every later plane.
        ''' </summary>
        xy_Ebene
        LeitGeStand
        xz_Ebene
        yz_Ebene
        xz_Ebene_DGM
        yz_Ebene_DGM
    End Enum

    ''' <summary>
    ''' Raised for every track or route read by the GPX import (clipboard or file).
    ''' </summary>
    Public Delegate Sub NewGPXRouteEventHandler(ByVal Route As CalculationRoute)

    ''' <summary>
    ''' Holds the measure reference and target markers and the red line between them. RefreshMeasure
    ''' refills it, and RefreshOSMTileMap attaches it to the map on each refresh.
    ''' </summary>
    Private MeasureOverLay As New GMapOverlay("Measure")
    ''' <summary>
    ''' Imported GPX routes, in metres from the georeference. Each waypoint also carries its
    ''' original PointLatLng in UserData, which RefreshPointListMarker casts back so the route is
    ''' drawn without converting again.
    ''' </summary>
    Private GPXRoutes As New List(Of CalculationRoute)
    ''' <summary>
    ''' True while Ctrl is held with the map focused (KeyDown/KeyUp). A left double click then moves
    ''' the current point instead of setting the measure reference.
    ''' </summary>
    Private ShiftMode As Boolean = False
    ''' <summary>
    ''' Re-entry guard for RefreshOSMTileMap. While it is True, the zoom steps inside that method do
    ''' not trigger a second rebuild of pictures, veil and title from OnMapZoomChanged.
    ''' </summary>
    Private RefreshingTileMap As Boolean = False

    ''' <summary>
    ''' One HPGL plotter unit is 0.025 mm; 40 units per metre draw the points at 1:1000.
    ''' </summary>
    Private Const HPGLUnitsPerMeter As Double = 40

#Region "Refresh"

    ''' <summary>
    ''' Brings ribbon, panels, table, chart and tile map in line with the current state.
    ''' </summary>
    Protected Overrides Sub RefreshControls()
        ' Ribbon change handlers exit while InternalCall is set, so setting Pressed, Checked,
        ' SelectedIndex and Value here does not write the same values back or start nested
        ' refreshes. It is reset to False at the end, not restored to an earlier value.
        InternalCall = True

        ribtogInput.Pressed = InputVisible
        ribtogTable.Pressed = TableVisible
        ribtogGraph.Pressed = GraphVisible
        ribtogGMapOSM.Pressed = GMapVisible
        ribtogBackgroundMap.Pressed = MapVisible
        ' The background-map toggle is usable only once a map has been loaded or chosen in the map
        ' settings dialog.
        ribtogBackgroundMap.Enabled = _OSMMap IsNot Nothing
        ribbutLoadMap.Enabled = CanLoadMap
        ' SelectedView is kept as a View and shown as the combo index, so both must share one
        ' order.
        ribcmbView.SelectedIndex = SelectedView
        ribchkJoinPoints.Checked = JoinPoints
        ' Shifting the chart is possible only with the x axis pointing east (see tooltip).
        ribtrcShiftX.Enabled = GeoReference.CardinalDirection = 90
        ribtrcShiftY.Enabled = GeoReference.CardinalDirection = 90

        ribtogMarkerVisible.Pressed = MarkerVisible
        ribtogMarkerTags.Pressed = MarkerTagsVisible
        ribtogGeoReference.Pressed = MarkerOfGeoReferenceVisible
        ribchkLineJoinPointgroups.Checked = MarkerGroupLine
        ribchkShowScale.Checked = ShowScale
        ribcmbSelectMapProvider.SelectedIndex = GMapProvider
        ribchkShowTitle.Checked = MapTitle
        ribchkMaptitleSouth.Checked = MapTitleToSouth
        ribchkOverlaysShader.Checked = ApplyShader
        ribtrcShader.Value = ShadeA
        ribchkOSMTileMapGrey.Checked = OSMTileMapGrayScaleMode
        ribchkOverlaysPictures.Checked = ApplyPictures
        ribtogMeasureShow.Pressed = MeasureVisible

        ' A hidden panel is collapsed, not removed, so its controls survive and the next refresh
        ' with the flag set opens it again.
        With panInput
            .Collapsible = True
            .Collapsed = Not InputVisible
        End With
        With panTable
            .Collapsible = True
            .Collapsed = Not TableVisible
        End With
        With panGraphics
            .Collapsible = True
            .Collapsed = Not GraphVisible
        End With
        With panOSMMap
            .Collapsible = True
            .Collapsed = Not GMapVisible
        End With

        ' The order matters here. The tabs for the current point and picture are filled first,
        ' then the views. RefreshPointListMarker and RefreshMeasure must run before
        ' RefreshOSMTileMap, which only attaches the overlays they have just refilled.
        RefreshCurrentPointControls()
        RefreshCurrentPictureControls()

        RefreshTable()
        RefreshChart()
        RefreshPointListMarker()
        RefreshMeasure()
        RefreshOSMTileMap()

        InternalCall = False
    End Sub

    ''' <summary>
    ''' Marker tab: shows the style of the current point.
    ''' </summary>
    Private Sub RefreshCurrentPointControls()
        ' Without a current point every marker-style control is disabled. The name and group boxes
        ' are not in the list and are only cleared.
        Dim HasPoint As Boolean = CurrentPoint IsNot Nothing
        For Each Item As C1.Win.Ribbon.RibbonItem In New C1.Win.Ribbon.RibbonItem() {ribfntMarkerFont, ribnumMarkerFontSize, ribtabCurrentPointForeColor,
                ribbutCurrentPointBackColor, ribnumCurrentPointShift, ribcmbTooltipForm, ribcmbCurrentPointMarkerFromEnum, ribcmbCurrentPointMarkerFromImage,
                ribchkUseElribexMarker, ribbutCurrentPointApplyAll, ribbutCurrentPointApplyGroup}
            Item.Enabled = HasPoint
        Next
        ' The tooltip position buttons follow the same rule as the style controls.
        For Each B As C1.Win.Ribbon.RibbonButton In MarkerToolTipToMarkerPositionControl
            B.Enabled = HasPoint
        Next
        ' The tooltip shape is form-wide, not per point, so the combo is set even when no point is
        ' chosen.
        ribcmbTooltipForm.SelectedIndex = MarkerTooltipShape
        If HasPoint Then
            With CurrentPoint.Marker
                ribtxtCurrentPointName.Text = CurrentPoint.Name
                ribtxtCurrentPointGruppe.Text = CurrentPoint.Groupname
                ribfntMarkerFont.Text = .ToolTipFont.FontFamily.Name
                ' Clamped into the box's Minimum..Maximum so an out-of-range font size never
                ' reaches Value. For example, a 72 pt font with a maximum of 48 shows 48, while
                ' the marker's own font stays at 72 pt.
                ribnumMarkerFontSize.Value = CDec(Math.Max(ribnumMarkerFontSize.Minimum, Math.Min(ribnumMarkerFontSize.Maximum, CDec(.ToolTipFont.Size))))
                ribtabCurrentPointForeColor.Color = .GetTooltipForegroundColor
                ribnumCurrentPointShift.Value = .Shift
                ribcmbCurrentPointMarkerFromEnum.SelectedIndex = .GoogleMarker
                ribcmbCurrentPointMarkerFromImage.SelectedIndex = .ElribexMarker
                ribchkUseElribexMarker.Checked = .UseElribexMarker
            End With
        Else
            ribtxtCurrentPointName.Text = ""
            ribtxtCurrentPointGruppe.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Pictures tab: shows the values of the current picture.
    ''' </summary>
    Private Sub RefreshCurrentPictureControls()
        ' Same pattern as the point tab: with no current picture every picture control is
        ' disabled, and only the file and name boxes are cleared.
        Dim HasPicture As Boolean = CurrentPicture IsNot Nothing
        For Each Item As C1.Win.Ribbon.RibbonItem In New C1.Win.Ribbon.RibbonItem() {ribbutCurrentPictureDelete, ribnumOverlayPictureWidth, ribnumOverlayPictureHeight,
                ribnumOverlayPictureRotation, ribchkOverlayPictureKeepRatio, ribbutOverlayPictureResetToStandard, ribbutOverlayPictureResetToOrigin,
                ribtxtOverlayPicturesName, ribchkCurrentPictureShowName, ribnumOverlayPicturesLon, ribnumOverlayPicturesLat, ribbutCurrentPictureCenterMap,
                ribbutCurrentPictureTransperencyColor, ribchkCurrentPictureApplyTransparency, ribchkCurrentPictureIsMap, ribnumCurrentPictureMaterWidth}
            Item.Enabled = HasPicture
        Next
        If HasPicture Then
            With CurrentPicture
                ribtxtOverlayPicturesFilename.Text = .Filename
                ribtxtOverlayPicturesName.Text = .Text
                ribchkCurrentPictureShowName.Checked = .ApplyName
                ribnumOverlayPictureWidth.Value = .Size.Width
                ribnumOverlayPictureHeight.Value = .Size.Height
                ' With KeepRatio on, the height follows from the width and Ratio (see the size
                ' handler), so its box is locked.
                ribnumOverlayPictureHeight.Enabled = Not .KeepRatio
                ribnumOverlayPictureRotation.Value = CDec(.Rotation)
                ribchkOverlayPictureKeepRatio.Checked = .KeepRatio
                ribnumOverlayPicturesLon.Value = CDec(.WGS84Longitude)
                ribnumOverlayPicturesLat.Value = CDec(.WGS84Latitude)
                ribchkCurrentPictureApplyTransparency.Checked = .ApplyTransparency
                ribchkCurrentPictureIsMap.Checked = .IsMap
                ribnumCurrentPictureMaterWidth.Value = CDec(.OrigWidthInMeter)
            End With
        Else
            ribtxtOverlayPicturesFilename.Text = ""
            ribtxtOverlayPicturesName.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Auto-scaled chart region in metres: all points and the origin, 10 % (at least 10 m) margin.
    ''' </summary>
    Private Function GetAutoScalePlotAreaRegionMeter() As PlotAreaRegion
        ' X and Y start at 0 and so always take in the georeference origin. When there are points,
        ' Z and H start at ±MaxValue, so their range covers only the points. With no points
        ' everything stays 0, and the margins alone give -10..10 m in X and Y and -1..1 in Z and
        ' H.
        Dim R As New PlotAreaRegion(0, 0, 0, 0, 0, 0, 0, 0)
        If _PointList.Count > 0 Then
            R.Zmin = Double.MaxValue : R.Zmax = Double.MinValue
            R.Hmin = Double.MaxValue : R.Hmax = Double.MinValue
        End If
        For Each P As CalculationPoint In _PointList
            R.Xmin = Math.Min(R.Xmin, P.x) : R.Xmax = Math.Max(R.Xmax, P.x)
            R.Ymin = Math.Min(R.Ymin, P.y) : R.Ymax = Math.Max(R.Ymax, P.y)
            R.Zmin = Math.Min(R.Zmin, P.z) : R.Zmax = Math.Max(R.Zmax, P.z)
            R.Hmin = Math.Min(R.Hmin, P.LocalGroundHeight) : R.Hmax = Math.Max(R.Hmax, P.LocalGroundHeight)
        Next
        ' The margin is 10 % of the span, but at least 10 m horizontally and 1 m vertically.
        ' Example: x from 0 to 200 gives a 20 m margin, so -20..220. Points from 50 to 80 span
        ' 0..80 because the origin is included, and they get the 10 m minimum, so -10..90.
        Dim MX As Double = Math.Max(10, (R.Xmax - R.Xmin) * 0.1)
        Dim MY As Double = Math.Max(10, (R.Ymax - R.Ymin) * 0.1)
        Dim MZ As Double = Math.Max(1, (R.Zmax - R.Zmin) * 0.1)
        Dim MH As Double = Math.Max(1, (R.Hmax - R.Hmin) * 0.1)
        ' Constructor order as used throughout: Xmin, Ymin, Zmin, Xmax, Ymax, Zmax, Hmin, Hmax.
        Return New PlotAreaRegion(R.Xmin - MX, R.Ymin - MY, R.Zmin - MZ, R.Xmax + MX, R.Ymax + MY, R.Zmax + MZ, R.Hmin - MH, R.Hmax + MH)
    End Function

    ''' <summary>
    ''' The metre region in WGS84 degrees (X = longitude, Y = latitude) of its lower-left and
    ''' upper-right corners.
    ''' </summary>
    Private Function GetRegionGrad(ByVal Region As PlotAreaRegion) As PlotAreaRegion
        ' Without a georeference nothing can be converted, so an all-zero region is returned.
        If GeoReference.GeoReferenceGEOWGS84 Is Nothing Then Return New PlotAreaRegion(0, 0, 0, 0, 0, 0, 0, 0)
        ' Only the two corners are converted, and the returned degrees box is spanned by them. Z
        ' and H pass through unchanged, in metres.
        Dim LL As New CalculationPoint(Region.Xmin, Region.Ymin, 0) With {.GeoReferenceGEOWGS84 = GeoReference.GeoReferenceGEOWGS84}
        Dim UR As New CalculationPoint(Region.Xmax, Region.Ymax, 0) With {.GeoReferenceGEOWGS84 = GeoReference.GeoReferenceGEOWGS84}
        Dim L1 As Location = LL.GetGeorefrencedPointInGEOWGS84
        Dim L2 As Location = UR.GetGeorefrencedPointInGEOWGS84
        Return New PlotAreaRegion(L1.Point.x, L1.Point.y, Region.Zmin, L2.Point.x, L2.Point.y, Region.Zmax, Region.Hmin, Region.Hmax)
    End Function

    ''' <summary>
    ''' Converts a local point to a map position. A point without its own georeference is given the
    ''' form's one here, so the point object is changed as a side effect. A failed conversion yields
    ''' the empty (0, 0) position. Location keeps longitude in Point.x and latitude in Point.y,
    ''' hence the swap into PointLatLng(lat, lng).
    ''' </summary>
    Private Function GetLatLng(ByVal P As CalculationPoint) As PointLatLng
        If P.GeoReferenceGEOWGS84 Is Nothing Then P.GeoReferenceGEOWGS84 = GeoReference.GeoReferenceGEOWGS84
        Dim L As Location = P.GetGeorefrencedPointInGEOWGS84
        If L Is Nothing Then Return New PointLatLng()
        Return New PointLatLng(L.Point.y, L.Point.x)
    End Function

    ''' <summary>
    ''' The georeference as a map position, or (0, 0) when none is set. RefreshOSMTileMap treats (0,
    ''' 0) as not positioned yet.
    ''' </summary>
    Private Function GetGeoReferenceLatLng() As PointLatLng
        If GeoReference.GeoReferenceGEOWGS84 Is Nothing Then Return New PointLatLng()
        Return New PointLatLng(GeoReference.GeoReferenceGEOWGS84.Point.y, GeoReference.GeoReferenceGEOWGS84.Point.x)
    End Function

    ''' <summary>
    ''' Metres east and north of the georeference origin for a WGS84 position.
    ''' </summary>
    Private Function GetMeterFromGeoReference(ByVal Position As PointLatLng) As PointF
        ' GetRelDistanceInMeterFromReference takes longitude before latitude, first for the
        ' position and then for the origin. In the result, X is east and Y is north.
        Dim O As PointLatLng = GetGeoReferenceLatLng()
        Return CalculationPoint.GetRelDistanceInMeterFromReference(Position.Lng, Position.Lat, O.Lng, O.Lat, True)
    End Function

    ''' <summary>
    ''' Gives an existing marker a borderless, transparent, always-visible black label. The marker
    ''' is changed in place and also returned, so callers may ignore the result. The offset
    ''' subtracts the marker's own tooltip anchor plus 6 more pixels on each axis, which pulls the
    ''' label back near the marker's position.
    ''' </summary>
    Private Shared Function NewToolTipMarker(ByVal Position As PointLatLng, ByVal Text As String, ByVal Marker As GMapMarker) As GMapMarker
        Dim Tooltip As New GMapToolTip(Marker)
        Tooltip.Fill = Brushes.Transparent
        Tooltip.Stroke = Pens.Transparent
        Tooltip.Foreground = Brushes.Black
        Tooltip.Offset = New System.Drawing.Point(-Marker.ToolTipPosition.X - 6, -Marker.ToolTipPosition.Y - 6)
        Marker.ToolTip = Tooltip
        Marker.ToolTipMode = MarkerTooltipMode.Always
        Marker.ToolTipText = Text
        Return Marker
    End Function

    ''' <summary>
    ''' Builds the markers of the points, the group lines, the GPX routes, the georeference and the
    ''' hitter marker.
    ''' </summary>
    Private Sub RefreshPointListMarker()
        ' All map overlays are rebuilt from scratch on each call, so no marker outlives a change
        ' in the list. PointListMarker is replaced too; OnMarkerClick uses it to find the point
        ' for a clicked marker.
        MarkerOverlay.Markers.Clear()
        LineOverlay.Routes.Clear()
        ReferenceOverLay.Markers.Clear()
        HitterOverLay.Markers.Clear()
        PointListMarker = New Dictionary(Of CalculationPoint, GMarkerGoogle)
        CurrentGmapMarker = Nothing

        ' With markers hidden, neither point markers nor group lines are built. The GPX routes,
        ' the origin marker and the hitter below are built regardless.
        If MarkerVisible Then
            For Each P As CalculationPoint In _PointList
                Dim Position As PointLatLng = GetLatLng(P)
                Dim M As GMarkerGoogle
                ' A custom bitmap wins, even for the current point. Otherwise the current point
                ' shows as a small red marker, and all others use the style chosen in the marker
                ' tab.
                If P.Marker.UseElribexMarker AndAlso P.Marker.BMP IsNot Nothing Then
                    M = New GMarkerGoogle(Position, P.Marker.BMP)
                ElseIf P Is CurrentPoint Then
                    M = New GMarkerGoogle(Position, GMarkerGoogleType.red_small)
                Else
                    M = New GMarkerGoogle(Position, GetGoogleMarkerType(P.Marker.GoogleMarker))
                End If
                If MarkerTagsVisible Then
                    Dim Text As String = P.Name
                    ' Example: point "P3" in group "North" is labelled "North: P3". Points without
                    ' a group show only their name.
                    If MarkerGroupnameVisible AndAlso P.Groupname <> "" Then Text = P.Groupname & ": " & Text
                    Dim Tooltip As GMapToolTip
                    ' Rounded rectangle and ellipse both use GMap's rounded tooltip, and every
                    ' other shape uses the plain one. text_only also makes fill and border
                    ' transparent below.
                    If MarkerTooltipShape = BoxShape.RoundedRectangle OrElse MarkerTooltipShape = BoxShape.Ellipse Then
                        Tooltip = New GMap.NET.WindowsForms.ToolTips.GMapRoundedToolTip(M)
                    Else
                        Tooltip = New GMapToolTip(M)
                    End If
                    Tooltip.Font = P.Marker.ToolTipFont
                    Tooltip.Foreground = P.Marker.ToolTipForeground
                    If MarkerTooltipShape = BoxShape.text_only Then
                        Tooltip.Fill = Brushes.Transparent
                        Tooltip.Stroke = Pens.Transparent
                    Else
                        Tooltip.Fill = P.Marker.ToolTipFill
                        Tooltip.Stroke = P.Marker.ToolTipStroke
                    End If
                    Tooltip.Offset = P.Marker.ToolTipOffset
                    M.ToolTip = Tooltip
                    M.ToolTipMode = MarkerTooltipMode.Always
                    M.ToolTipText = Text
                End If
                M.IsHitTestVisible = True
                MarkerOverlay.Markers.Add(M)
                ' PointListMarker maps each point to its marker. Dictionary.Add throws on a
                ' duplicate key, so each point object may appear only once in _PointList.
                PointListMarker.Add(P, M)
                If P Is CurrentPoint Then CurrentGmapMarker = M
            Next

            ' Draws one blue line per group name in GroupNames, through the group's points in list
            ' order. AddPoint also registers the empty name, so ungrouped points are joined as one
            ' more line. A group with fewer than two points gets no line.
            If MarkerGroupLine Then
                For Each GroupName As String In GroupNames.Keys
                    Dim Line As New List(Of PointLatLng)
                    For Each P As CalculationPoint In _PointList
                        If P.Groupname = GroupName Then Line.Add(GetLatLng(P))
                    Next
                    If Line.Count > 1 Then
                        Dim R As New GMapRoute(Line, "Gruppe " & GroupName)
                        R.Stroke = New Pen(Color.DarkBlue, 2)
                        R.IsHitTestVisible = False
                        LineOverlay.Routes.Add(R)
                    End If
                Next
            End If
        End If

        ' UserData is cast to PointLatLng, which ImportGPX sets on every waypoint it creates.
        For Each Route As CalculationRoute In GPXRoutes
            Dim Line As New List(Of PointLatLng)
            For Each P As CalculationPoint In Route.Waypoints
                Line.Add(CType(P.UserData, PointLatLng))
            Next
            Dim R As New GMapRoute(Line, Route.Name)
            R.Stroke = Route.Stroke
            R.IsHitTestVisible = False
            LineOverlay.Routes.Add(R)
        Next

        ' The grey origin marker gets its "Nullpunkt" label through NewToolTipMarker.
        If MarkerOfGeoReferenceVisible AndAlso GeoReference.GeoReferenceGEOWGS84 IsNot Nothing Then
            Dim Position As PointLatLng = GetGeoReferenceLatLng()
            ReferenceOverLay.Markers.Add(NewToolTipMarker(Position, "Nullpunkt", New GMarkerGoogle(Position, GMarkerGoogleType.gray_small)))
        End If

        ' ribbutDeleteHitter_Click resets HitterPoint to the empty position, so the yellow marker
        ' is no longer built here.
        If Not HitterPoint.IsEmpty Then
            HitterOverLay.Markers.Add(New GMarkerGoogle(HitterPoint, GMarkerGoogleType.yellow_small))
        End If
    End Sub

    Private Shared Function GetGoogleMarkerType(ByVal MarkerType As MarkerGoogleType) As GMarkerGoogleType
        ' Maps by name, ignoring case. A MarkerGoogleType member whose name also exists in
        ' GMarkerGoogleType gets that marker; any other name falls back to blue_small.
        Dim Result As GMarkerGoogleType = GMarkerGoogleType.blue_small
        If [Enum].TryParse(MarkerType.ToString, True, Result) Then Return Result
        Return GMarkerGoogleType.blue_small
    End Function

    ''' <summary>
    ''' Measure tab: distances and direction from the reference to the target marker.
    ''' </summary>
    Private Sub RefreshMeasure()
        ' Markers, line and all result boxes are emptied first. A missing reference or target
        ' therefore leaves the boxes blank instead of showing an old measurement.
        MeasureOverLay.Markers.Clear()
        MeasureOverLay.Routes.Clear()
        For Each T As C1.Win.Ribbon.RibbonTextBox In New C1.Win.Ribbon.RibbonTextBox() {ribtxtMeasureRefrenceLon, ribtxtMeasureRefrenceLat, ribtxtMeasureTargetLon,
                ribtxtMeasureTargetLat, ribtxtMeasureResultLonDelta, ribtxtMeasureResultLanDelta, ribtxtMeasureResultLonDeltaMeter, ribtxtMeasureResultLatDeltaMeter,
                ribtxtMeasureResultDistance, ribtxtMeasureResultDirection, ribtxtMeasureResultCardinalDirection}
            T.Text = ""
        Next
        If MeasureReferenceMarker IsNot Nothing Then
            ribtxtMeasureRefrenceLon.Text = Format(MeasureReferenceMarker.Position.Lng, "0.00000") & " °"
            ribtxtMeasureRefrenceLat.Text = Format(MeasureReferenceMarker.Position.Lat, "0.00000") & " °"
            ' The text boxes are filled even while the measure is hidden; MeasureVisible only
            ' decides whether markers and line go on the map.
            If MeasureVisible Then MeasureOverLay.Markers.Add(MeasureReferenceMarker)
        End If
        If MeasureTargetMarker IsNot Nothing Then
            ribtxtMeasureTargetLon.Text = Format(MeasureTargetMarker.Position.Lng, "0.00000") & " °"
            ribtxtMeasureTargetLat.Text = Format(MeasureTargetMarker.Position.Lat, "0.00000") & " °"
            If MeasureVisible Then MeasureOverLay.Markers.Add(MeasureTargetMarker)
        End If
        If MeasureReferenceMarker IsNot Nothing AndAlso MeasureTargetMarker IsNot Nothing Then
            Dim R As PointLatLng = MeasureReferenceMarker.Position
            Dim T As PointLatLng = MeasureTargetMarker.Position
            ' Metres east (X) and north (Y) of the target relative to the reference.
            Dim D As PointF = CalculationPoint.GetRelDistanceInMeterFromReference(T.Lng, T.Lat, R.Lng, R.Lat, True)
            ' Example: 30 m east and 40 m north gives a distance of 50.0 m. Atan2 takes (north,
            ' east) and returns the angle counterclockwise from east, here about 53.1°.
            ' GetCardinalDirectionInDegree turns that into the direction that is shown and named.
            Dim Distance As Double = Math.Sqrt(CDbl(D.X) * D.X + CDbl(D.Y) * D.Y)
            Dim Direction As Double = Elribex.Foundation.Cartographics.Cartographics.GetCardinalDirectionInDegree(Math.Atan2(D.Y, D.X) * 180 / Math.PI)
            ribtxtMeasureResultLonDelta.Text = Format(T.Lng - R.Lng, "0.00000") & " °"
            ribtxtMeasureResultLanDelta.Text = Format(T.Lat - R.Lat, "0.00000") & " °"
            ribtxtMeasureResultLonDeltaMeter.Text = Format(D.X, "0.0") & " m"
            ribtxtMeasureResultLatDeltaMeter.Text = Format(D.Y, "0.0") & " m"
            ribtxtMeasureResultDistance.Text = Format(Distance, "0.0") & " m"
            ribtxtMeasureResultDirection.Text = Format(Direction, "0.0") & " °"
            ribtxtMeasureResultCardinalDirection.Text = GetCardinalDirectionName(Direction)
            If MeasureVisible Then
                Dim Route As New GMapRoute(New List(Of PointLatLng) From {R, T}, "Messung")
                Route.Stroke = New Pen(Color.Red, 2)
                Route.IsHitTestVisible = False
                MeasureOverLay.Routes.Add(Route)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One of the 16 points of the compass (N, NNO, NO, ONO, O, ... NNW) for a direction in
    ''' degrees clockwise from north.
    ''' </summary>
    Private Shared Function GetCardinalDirectionName(ByVal Direction As Double) As String
        ' German abbreviations, so O is east (Ost) and ONO is east-north-east.
        Dim Names() As String = {"N", "NNO", "NO", "ONO", "O", "OSO", "SO", "SSO", "S", "SSW", "SW", "WSW", "W", "WNW", "NW", "NNW"}
        ' Normalises into 0..360 first, because VB's Mod keeps the sign of the dividend. For
        ' example, -10 Mod 360 is -10, and adding 360 gives 350.
        Dim d As Double = ((Direction Mod 360) + 360) Mod 360
        ' Each name covers 22.5° centred on its direction, so 11.25° is added before dividing.
        ' Example: 100° gives floor(4.94) = 4, which is "O". 350° gives floor(16.06) = 16, and Mod
        ' 16 wraps that back to "N".
        Return Names(CInt(Math.Floor((d + 11.25) / 22.5)) Mod 16)
    End Function

    ''' <summary>
    ''' Tile map: provider, view and all overlays.
    ''' </summary>
    Private Sub RefreshOSMTileMap()
        ' See RefreshingTileMap. A nested call returns at once, so it cannot clear overlays the
        ' outer call is still building.
        If RefreshingTileMap Then Exit Sub
        RefreshingTileMap = True
        Try
            With gmapOSMTileMap
                ' The zoom range is set only on the first refresh, while the map still has the empty
                ' default provider.
                If Guid.Empty = .MapProvider.Id Then
                    .MinZoom = 2
                    .MaxZoom = 24
                    .Zoom = 16
                    .MarkersEnabled = True
                    .ShowCenter = False
                    .MouseWheelZoomEnabled = True
                    .MouseWheelZoomType = MouseWheelZoomType.MousePositionWithoutCenter
                End If
                ' Provider and display options are applied on every refresh, so a changed combo or
                ' checkbox takes effect without recreating the control.
                Elribex.Foundation.Controls.COne.Cartographics.GMapProvider.SetGMapProvider(gmapOSMTileMap, GMapProvider)
                .MapScaleInfoEnabled = ShowScale
                .GrayScaleMode = OSMTileMapGrayScaleMode
                ' An empty position (NewGeoReference) centres the map on the georeference again.
                If .Position.IsEmpty OrElse (.Position.Lat = 0 AndAlso .Position.Lng = 0) Then
                    .Position = GetGeoReferenceLatLng()
                End If

                ' Pictures, veil and title depend on the current zoom, extent and size, so they
                ' are rebuilt before the overlays are attached.
                RefreshPictureOverlay()
                RefreshShader()
                RefreshTitle()

                ' Overlays are drawn in the order they are added. The white veil therefore lies
                ' under pictures, lines and markers, and the title is drawn last, on top. Layers
                ' that are switched off are simply not attached.
                .Overlays.Clear()
                If ApplyShader Then .Overlays.Add(ShaderOverLay)
                If ApplyPictures Then .Overlays.Add(PictureOverLay)
                .Overlays.Add(LineOverlay)
                .Overlays.Add(ReferenceOverLay)
                If MarkerVisible Then .Overlays.Add(MarkerOverlay)
                .Overlays.Add(HitterOverLay)
                .Overlays.Add(MeasureOverLay)
                If MapTitle Then .Overlays.Add(TitleOverLay)

                .Refresh()
                ' Stepping the zoom makes the control recalculate the local positions of the
                ' overlays just added.
                .Zoom = .Zoom + 1
                ' The two steps leave the zoom where it was. Each step raises OnMapZoomChanged,
                ' which does nothing here because the guard is still set.
                .Zoom = .Zoom - 1
            End With
        Finally
            ' Cleared in Finally so an exception during one refresh does not block every later
            ' refresh.
            RefreshingTileMap = False
        End Try
    End Sub

    ''' <summary>
    ''' A white veil over the visible map; ShadeA (0..255) is its opacity.
    ''' </summary>
    Private Sub RefreshShader()
        ' Cleared even when the veil is off, so switching it off removes it at the next refresh.
        ShaderOverLay.Polygons.Clear()
        If Not ApplyShader Then Exit Sub
        Dim R As RectLatLng = gmapOSMTileMap.GetMapRectLatLng
        ' Three times the visible extent, so panning does not uncover the edge at once.
        Dim dLat As Double = Math.Max(R.Top - R.Bottom, 0.01)
        ' The 0.01° floor keeps a veil of some size when the map has no extent yet, before its
        ' first layout.
        Dim dLng As Double = Math.Max(R.Right - R.Left, 0.01)
        Dim Points As New List(Of PointLatLng) From {
            New PointLatLng(R.Top + dLat, R.Left - dLng), New PointLatLng(R.Top + dLat, R.Right + dLng),
            New PointLatLng(R.Bottom - dLat, R.Right + dLng), New PointLatLng(R.Bottom - dLat, R.Left - dLng)}
        Dim Shade As New GMapPolygon(Points, "Shader")
        ' ShadeA is the alpha channel: 0 leaves the map untouched, 255 hides it under opaque
        ' white, and 128 covers it about half.
        Shade.Fill = New SolidBrush(Color.FromArgb(ShadeA, Color.White))
        Shade.Stroke = Pens.Transparent
        Shade.IsHitTestVisible = False
        ShaderOverLay.Polygons.Add(Shade)
    End Sub

    ''' <summary>
    ''' The list name as title, centred at the top (or bottom) of the map and shifted by the
    ''' title shift boxes (pixels).
    ''' </summary>
    Private Sub RefreshTitle()
        TitleOverLay.Markers.Clear()
        ' Nothing is shown without a list name, even when the title is switched on.
        If Not MapTitle OrElse _ListName = "" Then Exit Sub
        ' The position is in pixels. The horizontal shift moves the title right, and the vertical
        ' shift, being subtracted, moves it up in both placements. Example for an 800 x 600 map
        ' with no shift: (400, 30) at the top, (400, 570) at the bottom.
        Dim X As Integer = gmapOSMTileMap.Width \ 2 + MapTitleShiftHorizontal
        Dim Y As Integer
        If MapTitleToSouth Then
            Y = gmapOSMTileMap.Height - 30 - MapTitleShiftVertical
        Else
            Y = 30 - MapTitleShiftVertical
        End If
        ' Markers are placed in degrees, so the pixel is converted once here. The title keeps its
        ' screen place only until the view changes; zoom changes, the chart timer after resizes
        ' and list-name edits all call RefreshTitle again.
        Dim Position As PointLatLng = gmapOSMTileMap.FromLocalToLatLng(X, Y)
        ' A 1 x 1 bitmap makes the marker itself practically invisible, so only its tooltip, the
        ' title box, is seen.
        Dim M As New GMarkerGoogle(Position, New Bitmap(1, 1))
        Dim Tooltip As New GMapToolTip(M)
        Tooltip.Font = New Font(MarkerFontfamilyName, 14, FontStyle.Bold)
        Tooltip.Fill = New SolidBrush(Color.FromArgb(200, Color.White))
        Tooltip.Stroke = Pens.Black
        Tooltip.Foreground = Brushes.Black
        Tooltip.Offset = New System.Drawing.Point(0, 0)
        M.ToolTip = Tooltip
        M.ToolTipMode = MarkerTooltipMode.Always
        M.ToolTipText = _ListName
        M.IsHitTestVisible = False
        TitleOverLay.Markers.Add(M)
    End Sub

    ''' <summary>
    ''' One marker per overlay picture, its bitmap sized, rotated and made transparent.
    ''' </summary>
    Private Sub RefreshPictureOverlay()
        ' Rebuilt on each call because the bitmap size of map pictures depends on the zoom.
        PictureOverLay.Markers.Clear()
        For Each P As GMAPOverLayPicture In PictureList.Values
            If P.OrigBMP Is Nothing Then Continue For
            ' A picture without a WGS84 position is placed at the current map centre.
            If Not P.IsSetWGS84 Then P.Position = gmapOSMTileMap.Position
            Dim W As Integer = Math.Max(1, P.Size.Width)
            Dim H As Integer = Math.Max(1, P.Size.Height)
            ' Map pictures keep their ground width: the pixel width is the width in metres divided
            ' by the ground resolution. Example at the equator, zoom 16: 156543.03392 / 65536 ≈
            ' 2.389 m per pixel, so 500 m gives 209 px. An 800 x 600 original then gets 209 * 600
            ' / 800 = 156.75, rounded to 157 px high.
            If P.IsMap AndAlso P.OrigWidthInMeter > 0 Then
                ' Web-Mercator ground resolution (m per pixel) at the picture's latitude.
                Dim MeterPerPixel As Double = 156543.03392 * Math.Cos(P.WGS84Latitude * Math.PI / 180) / Math.Pow(2, gmapOSMTileMap.Zoom)
                W = Math.Max(1, CInt(P.OrigWidthInMeter / MeterPerPixel))
                H = Math.Max(1, CInt(W * P.OrigBMP.Height / P.OrigBMP.Width))
            End If
            ' P.BMP and P.Marker are overwritten on each rebuild. OnMarkerClick finds the picture
            ' by comparing P.Marker with the clicked marker.
            Dim BMP As Bitmap = GetPictureBitmap(P, W, H)
            P.BMP = BMP
            Dim M As New GMarkerGoogle(P.Position, BMP)
            ' Offsetting by half the bitmap puts the picture's centre, not its top-left corner, on
            ' the position, which also keeps a rotated picture centred.
            M.Offset = New System.Drawing.Point(-BMP.Width \ 2, -BMP.Height \ 2)
            If P.ApplyName AndAlso P.Text <> "" Then NewToolTipMarker(P.Position, P.Text, M)
            P.Marker = M
            P.Overlay = PictureOverLay
            PictureOverLay.Markers.Add(M)
        Next
    End Sub

    Private Shared Function GetPictureBitmap(ByVal P As GMAPOverLayPicture, ByVal W As Integer, ByVal H As Integer) As Bitmap
        ' The bitmap must hold the rotated W x H rectangle, whose bounding box is W|cos|+H|sin|
        ' wide and W|sin|+H|cos| high. Example: 100 x 50 at 30° gives 86.6 + 25 = 111.6, so 112 px
        ' wide, and 50 + 43.3 = 93.3, so 94 px high.
        Dim Rad As Double = P.Rotation * Math.PI / 180
        ' Rounded first, so 90° gives exactly H x W and not one pixel more.
        Dim BW As Integer = CInt(Math.Ceiling(Math.Round(Math.Abs(W * Math.Cos(Rad)) + Math.Abs(H * Math.Sin(Rad)), 6)))
        Dim BH As Integer = CInt(Math.Ceiling(Math.Round(Math.Abs(W * Math.Sin(Rad)) + Math.Abs(H * Math.Cos(Rad)), 6)))
        Dim Result As New Bitmap(Math.Max(1, BW), Math.Max(1, BH))
        Using G As Graphics = Graphics.FromImage(Result)
            ' Drawing happens around the bitmap centre: translate there, rotate, then draw the W x
            ' H picture centred on that origin.
            G.TranslateTransform(Result.Width / 2.0F, Result.Height / 2.0F)
            G.RotateTransform(CSng(P.Rotation))
            ' MakeTransparent works on this new bitmap, so the original keeps its colours. The
            ' transparency colour can therefore be changed or switched off later.
            Dim Source As Bitmap = New Bitmap(P.OrigBMP)
            If P.ApplyTransparency Then Source.MakeTransparent(P.TransparencyColor)
            G.DrawImage(Source, -W / 2.0F, -H / 2.0F, W, H)
        End Using
        Return Result
    End Function

#End Region

#Region "Open, close, resize"

    Private Sub PointListEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The saved provider is read before the first refresh, so combo and map start with it. The
        ' provider combo handler writes it back.
        GMapProvider = CType(My.Settings.GMapProvider, MapProvider)
        RefreshControls()
    End Sub

    Private Sub PointListEdit_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The chart is drawn again once the form has its final size.
        timRefeshChart.Enabled = True
    End Sub

    Private Sub PointListEdit_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resize events only switch the timer on, and the tick switches it off and redraws chart
        ' and title once. A burst of resize events therefore leads to redraws at most once per
        ' timer interval.
        timRefeshChart.Enabled = True
    End Sub

    Private Sub timRefeshChart_Tick(sender As Object, e As EventArgs) Handles timRefeshChart.Tick
        ' Disabled first so each enabling yields a single tick.
        timRefeshChart.Enabled = False
        RefreshChart()
        RefreshTitle()
    End Sub

    Private Sub ribbutClose_Click(sender As Object, e As EventArgs) Handles ribbutClose.Click
        ' The live web browser is disposed before the form closes.
        Me.webbrwOSMLive.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' These four take the event-handler signature, so they can be attached with AddHandler; each
    ''' forwards to the real action.
    ''' </summary>
    Private Sub CancelSelected(sender As Object, e As EventArgs)
        ribbutCancel_Click(sender, e)
    End Sub

    Private Sub OkSelected(sender As Object, e As EventArgs)
        ribbutConfirm_Click(sender, e)
    End Sub

    Private Sub SavePoints(sender As Object, e As EventArgs)
        SavePointListToFile()
    End Sub

    Private Sub LoadPoints(sender As Object, e As EventArgs)
        LoadPointListFromFile()
    End Sub

#End Region

#Region "Input panel"

    Private Sub txtListName_TextChanged(sender As Object, e As EventArgs) Handles txtListName.TextChanged
        ' InternalCall is set while the boxes are filled from code, so only user typing reaches
        ' the list name.
        If InternalCall Then Exit Sub
        ' Only the title is rebuilt; Refresh repaints the map without rebuilding the other
        ' overlays.
        _ListName = txtListName.Text
        RefreshTitle()
        gmapOSMTileMap.Refresh()
    End Sub

    Private Sub txtRemark_TextChanged(sender As Object, e As EventArgs) Handles txtRemark.TextChanged
        If InternalCall Then Exit Sub
        _ListComment = txtRemark.Text
    End Sub

    ''' <summary>
    ''' Value of any box of the input panel: the georeference (lon, lat, direction of the x axis)
    ''' or a coordinate, name or ground height of the point in the box's Tag.
    ''' </summary>
    Private Sub ValueChanged(sender As Object, e As EventArgs)
        If InternalCall Then Exit Sub
        ' sender is an Object, so Name, Value, Text and Tag are resolved at run time. The name
        ' decides which value changed.
        Dim Name As String = sender.Name
        Select Case Name
            ' Changing longitude or latitude builds a new WGS84 location. It keeps the other
            ' coordinate, uses height 0 and the UTM zone of the new longitude, and NewGeoReference
            ' then applies it.
            Case "numLongitudeName", "numLatitudeName"
                Dim Lon As Double = GeoReference.GeoReferenceGEOWGS84.Point.x
                Dim Lat As Double = GeoReference.GeoReferenceGEOWGS84.Point.y
                If Name = "numLongitudeName" Then Lon = CDbl(sender.Value) Else Lat = CDbl(sender.Value)
                GeoReference.GeoReferenceGEOWGS84 = New Location(Lon, Lat, 0, CShort(Elribex.Foundation.Cartographics.Cartographics.GetUTMZone(Lon)), GeoProjection.GEO, GeoDatum.WGS84)
                NewGeoReference()
            Case "numCardinalDirection"
                GeoReference.CardinalDirection = CDbl(sender.Value)
                NewGeoReference()
            Case Else
                ' Point boxes carry their point in Tag and are told apart by name prefix; for
                ' example, a box named inpnumX… sets x. A box whose Tag is not a point is ignored.
                Dim P As CalculationPoint = TryCast(sender.Tag, CalculationPoint)
                If P Is Nothing Then Exit Sub
                If Name.StartsWith("inptxtName") Then
                    P.Name = sender.Text
                ElseIf Name.StartsWith("inpnumX") Then
                    P.x = CDbl(sender.Value)
                ElseIf Name.StartsWith("inpnumY") Then
                    P.y = CDbl(sender.Value)
                ElseIf Name.StartsWith("inpnumZ") Then
                    P.z = CDbl(sender.Value)
                ElseIf Name.StartsWith("inpnumH") Then
                    P.LocalGroundHeight = CDbl(sender.Value)
                End If
                ' The edited point becomes the current point, and the full refresh redraws table,
                ' chart and map with the new value.
                CurrentPoint = P
        End Select
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Appends a point at the origin to the list (and the group, if one is named).
    ''' </summary>
    Private Sub AddPoint(ByVal Groupname As String)
        ' New points start at (0, 0, 0) with the list's georeference. Names count from the list
        ' size: with three points the new one is "P4", so after a deletion a name can be given
        ' twice.
        Dim P As New CalculationPoint(0, 0, 0)
        P.Name = "P" & (_PointList.Count + 1).ToString
        P.Groupname = Groupname
        P.GeoReferenceGEOWGS84 = GeoReference.GeoReferenceGEOWGS84
        _PointList.Add(P)
        ' Registers the group, or the empty name, with False as its collapsed state.
        If Not GroupNames.ContainsKey(Groupname) Then GroupNames.Add(Groupname, False)
        CurrentPoint = P
    End Sub

    ''' <summary>
    ''' ReBuildControls follows every change to the number, order or coordinates of points made from
    ''' the input panel.
    ''' </summary>
    Private Sub inpbutAddPoint_Click(sender As Object, e As EventArgs)
        AddPoint("")
        ReBuildControls()
    End Sub

    ''' <summary>
    ''' The group's add button carries the group name in its Tag.
    ''' </summary>
    Private Sub inpbutAddGroupPoint_Click(sender As Object, e As EventArgs)
        AddPoint(CStr(sender.Tag))
        ReBuildControls()
    End Sub

    Private Sub DeletePoint(sender As Object, e As EventArgs)
        Dim P As CalculationPoint = TryCast(sender.Tag, CalculationPoint)
        If P Is Nothing Then Exit Sub
        ' The group name stays in GroupNames even when its last point is removed.
        _PointList.Remove(P)
        ' The current point is cleared when it is the one deleted, so the marker tab no longer
        ' refers to a removed point.
        If P Is CurrentPoint Then CurrentPoint = Nothing
        ReBuildControls()
    End Sub

    Private Sub MovePointUp(sender As Object, e As EventArgs)
        MovePoint(TryCast(sender.Tag, CalculationPoint), -1)
    End Sub

    Private Sub MovePointDown(sender As Object, e As EventArgs)
        MovePoint(TryCast(sender.Tag, CalculationPoint), 1)
    End Sub

    Private Sub MovePoint(ByVal P As CalculationPoint, ByVal Steps As Integer)
        Dim Index As Integer = _PointList.IndexOf(P)
        ' Moves past either end are ignored: index 0 cannot move up and the last index cannot move
        ' down. A point not in the list gives -1 and is ignored as well.
        If Index < 0 OrElse Index + Steps < 0 OrElse Index + Steps >= _PointList.Count Then Exit Sub
        ' Removing and then inserting at the target index swaps the point with its neighbour.
        ' Example: in [A, B, C], moving B down removes it, giving [A, C], and inserts it at index
        ' 2, giving [A, C, B].
        _PointList.RemoveAt(Index)
        _PointList.Insert(Index + Steps, P)
        CurrentPoint = P
        ReBuildControls()
    End Sub

    ''' <summary>
    ''' The point of the focused row becomes the current point (marker tab, table, map).
    ''' </summary>
    Private Sub PointControl_GotFocus(sender As Object, e As EventArgs)
        Dim P As CalculationPoint = TryCast(sender.Tag, CalculationPoint)
        ' Focusing the current point's row again does nothing.
        If P Is Nothing OrElse P Is CurrentPoint Then Exit Sub
        CurrentPoint = P
        ' The earlier InternalCall value is restored rather than cleared, so a focus change during
        ' a rebuild that has it set leaves it set. Only the marker tab and the map are refreshed
        ' here; the table waits for LostFocus.
        Dim WasInternal As Boolean = InternalCall
        InternalCall = True
        RefreshCurrentPointControls()
        RefreshPointListMarker()
        gmapOSMTileMap.Refresh()
        InternalCall = WasInternal
    End Sub

    ''' <summary>
    ''' Leaving a row shows its committed values in the table.
    ''' </summary>
    Private Sub PointControl_LostFocus(sender As Object, e As EventArgs)
        ' Skipped while InternalCall is set, for example during RefreshControls, which refreshes
        ' the table itself.
        If InternalCall Then Exit Sub
        InternalCall = True
        RefreshTable()
        InternalCall = False
    End Sub

    Private Sub GroupCollapsedChanged(sender As Object, e As EventArgs)
        ' The group panel's Tag holds the group name. The collapsed state is stored only for
        ' groups still present in GroupNames.
        Dim GroupName As String = CStr(sender.Tag)
        If GroupNames.ContainsKey(GroupName) Then GroupNames(GroupName) = sender.Collapsed
    End Sub

    ''' <summary>
    ''' Marks the point in the button's Tag (no Tag: the georeference origin) on the tile map.
    ''' </summary>
    Private Sub Hitter(sender As Object, e As EventArgs)
        ' A point row's button moves the hitter to that point and makes it current; a button
        ' without a point uses the origin. The coordinates go into the boxes, and the map is
        ' centred on the spot.
        Dim P As CalculationPoint = TryCast(sender.Tag, CalculationPoint)
        If P Is Nothing Then
            HitterPoint = GetGeoReferenceLatLng()
        Else
            HitterPoint = GetLatLng(P)
            CurrentPoint = P
        End If
        ribtxtHitterLongitude.Text = Format(HitterPoint.Lng, "0.00000") & " °"
        ribtxtHitterLatitude.Text = Format(HitterPoint.Lat, "0.00000") & " °"
        gmapOSMTileMap.Position = HitterPoint
        RefreshControls()
    End Sub

#End Region

#Region "Ribbon: points, chart, background map, panels"

    ''' <summary>
    ''' Moves every point by the distances entered in the shift dialog.
    ''' </summary>
    Private Sub ribbutShiftAllPoints_Click(sender As Object, e As EventArgs) Handles ribbutShiftAllPoints.Click
        ' All three coordinates are moved, including z. A cancelled dialog changes nothing.
        Using Dialog As New ShiftPointsDialog
            If Dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            For Each P As CalculationPoint In _PointList
                P.x += Dialog.DeltaX
                P.y += Dialog.DeltaY
                P.z += Dialog.DeltaZ
            Next
        End Using
        ReBuildControls()
    End Sub

    Private Sub grdPoints_RowColChange(sender As Object, e As EventArgs) Handles grdPoints.RowColChange
        If InternalCall Then Exit Sub
        ' Fixed rows are headers; each data row carries its point in UserData.
        If grdPoints.Row < grdPoints.Rows.Fixed Then Exit Sub
        Dim P As CalculationPoint = TryCast(grdPoints.Rows(grdPoints.Row).UserData, CalculationPoint)
        If P Is Nothing OrElse P Is CurrentPoint Then Exit Sub
        CurrentPoint = P
        RefreshControls()
    End Sub

    Private Sub ribcmbView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbView.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, and that must not be cast into a View.
        If InternalCall OrElse ribcmbView.SelectedIndex < 0 Then Exit Sub
        SelectedView = CType(ribcmbView.SelectedIndex, View)
        RefreshChart()
    End Sub

    Private Sub ribchkJoinPoints_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkJoinPoints.CheckedChanged
        If InternalCall Then Exit Sub
        JoinPoints = ribchkJoinPoints.Checked
        RefreshChart()
    End Sub

    ''' <summary>
    ''' Zoom: the middle position 5 shows the auto-scaled region, each step up halves the shown
    ''' width per two steps (9 = a quarter), each step down widens it.
    ''' </summary>
    Private Sub ribtrcScale_ValueChanged(sender As Object, e As EventArgs) Handles ribtrcScale.ValueChanged
        If InternalCall Then Exit Sub
        ' Example: position 7 gives 2^-1 = 0.5, and position 1 gives 2^2 = 4. Scaling keeps the
        ' shift in Xmin and Ymin and the zoom factor in Xmax, Ymax and Zmax, as the reset values
        ' (0, 0, 0, 1, 1, 1, 0, 0) show.
        Dim Factor As Double = Math.Pow(2, (5 - ribtrcScale.Value) / 2.0)
        Scaling = New PlotAreaRegion(Scaling.Xmin, Scaling.Ymin, Scaling.Zmin, Factor, Factor, Factor, Scaling.Hmin, Scaling.Hmax)
        RefreshChart()
    End Sub

    ''' <summary>
    ''' Shift in percent of the auto-scaled width (x) or height (y).
    ''' </summary>
    Private Sub ribtrcShift_ValueChanged(sender As Object, e As EventArgs) Handles ribtrcShiftX.ValueChanged, ribtrcShiftY.ValueChanged
        If InternalCall Then Exit Sub
        Dim Auto As PlotAreaRegion = GetAutoScalePlotAreaRegionMeter()
        ' The shift is a share of the current auto-scaled extent. Example: a track value of 10
        ' with an auto region 240 m wide shifts by 24 m.
        Dim SX As Double = ribtrcShiftX.Value / 100.0 * (Auto.Xmax - Auto.Xmin)
        Dim SY As Double = ribtrcShiftY.Value / 100.0 * (Auto.Ymax - Auto.Ymin)
        Scaling = New PlotAreaRegion(SX, SY, Scaling.Zmin, Scaling.Xmax, Scaling.Ymax, Scaling.Zmax, Scaling.Hmin, Scaling.Hmax)
        RefreshChart()
    End Sub

    Private Sub ribbutResetScaling_Click(sender As Object, e As EventArgs) Handles ribbutResetScaling.Click
        ' The sliders are reset under InternalCall, so their ValueChanged handlers do not
        ' recompute Scaling one by one; it is set once afterwards.
        InternalCall = True
        ribtrcScale.Value = 5
        ribtrcShiftX.Value = 0
        ribtrcShiftY.Value = 0
        InternalCall = False
        Scaling = New PlotAreaRegion(0.0, 0.0, 0.0, 1.0, 1.0, 1.0, 0.0, 0.0)
        RefreshChart()
    End Sub

    ''' <summary>
    ''' Opens the settings of the OSM background map; the map is taken over when the dialog closes.
    ''' </summary>
    Private Sub ribbutMap_Click(sender As Object, e As EventArgs) Handles ribbutMap.Click, ribgrpBackgroundMap.DialogLauncherClick
        ' The dialog receives the current map and georeference. Only a returned map replaces the
        ' current one and is shown; when the dialog's Map is Nothing, the old map is kept.
        Using Dialog As New OSMMapSettingsEditor(_OSMMap, GeoReference)
            Dialog.ShowDialog(Me)
            If Dialog.Map IsNot Nothing Then
                _OSMMap = Dialog.Map
                UseNewMapper = True
                MapVisible = True
            End If
        End Using
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Reads the last used map (OSMFolder) in the extent of the settings again.
    ''' </summary>
    Private Sub ribbutLoadMap_Click(sender As Object, e As EventArgs) Handles ribbutLoadMap.Click
        ' OSMFolder may name a file or a folder, and either must exist before loading.
        If Not (File.Exists(OSMFolder) OrElse Directory.Exists(OSMFolder)) Then
            MyBase.MSGBox("Die zuletzt benutzte Karte wurde nicht gefunden: " & OSMFolder, MsgBoxStyle.Exclamation, "Hintergrundkarte", "", "")
            Exit Sub
        End If
        Try
            Cursor = Cursors.WaitCursor
            ' Loaded within OSMBounds. A failure is reported and leaves the previous map in place,
            ' and Finally restores the cursor in either case.
            _OSMMap = New OSMMap(OSMFolder, OSMBounds, False, True)
            UseNewMapper = True
            MapVisible = True
        Catch ex As Exception
            MyBase.MSGBox("Die Karte konnte nicht geladen werden.", MsgBoxStyle.Critical, "Hintergrundkarte", ex.Message, "")
        Finally
            Cursor = Cursors.Default
        End Try
        RefreshControls()
    End Sub

    Private Sub ribtogBackgroundMap_Click(sender As Object, e As EventArgs) Handles ribtogBackgroundMap.Click
        If InternalCall Then Exit Sub
        ' Only RefreshMap runs here, not the full RefreshControls.
        MapVisible = ribtogBackgroundMap.Pressed
        RefreshMap()
    End Sub

    Private Sub ribtogPanels_Click(sender As Object, e As EventArgs) Handles ribtogInput.Click, ribtogTable.Click, ribtogGraph.Click, ribtogGMapOSM.Click
        If InternalCall Then Exit Sub
        ' All four panels are read from their toggles at once, so one handler serves every toggle.
        InputVisible = ribtogInput.Pressed
        TableVisible = ribtogTable.Pressed
        GraphVisible = ribtogGraph.Pressed
        GMapVisible = ribtogGMapOSM.Pressed
        RefreshControls()
    End Sub

#End Region

#Region "Ribbon: tile map"

    Private Sub ributLocateGeoreferenceInOpenStreetmap_Click(sender As Object, e As EventArgs) Handles ributLocateGeoreferenceInOpenStreetmap.Click, ributLocateGeoreferenceInOpenStreetmap1.Click
        ' Two buttons share this handler, and both centre the map on the georeference.
        gmapOSMTileMap.Position = GetGeoReferenceLatLng()
        RefreshControls()
    End Sub

    ''' <summary>
    ''' A user choice is saved at once and applies to later dialogs too (as in AreaDigitizer).
    ''' </summary>
    Private Sub ribcmbSelectMapProvider_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbSelectMapProvider.SelectedIndexChanged
        If InternalCall OrElse ribcmbSelectMapProvider.SelectedIndex < 0 Then Exit Sub
        ' The combo index is cast to MapProvider, so its items must keep the enum's order. The
        ' choice is saved at once, and Load reads it back for the next form.
        GMapProvider = CType(ribcmbSelectMapProvider.SelectedIndex, MapProvider)
        My.Settings.GMapProvider = GMapProvider
        My.Settings.Save()
        RefreshOSMTileMap()
    End Sub

    Private Sub ribchkShowScale_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkShowScale.CheckedChanged
        If InternalCall Then Exit Sub
        ShowScale = ribchkShowScale.Checked
        RefreshOSMTileMap()
    End Sub

    ''' <summary>
    ''' Map pictures scale with the zoom; title and veil follow the new view.
    ''' </summary>
    Private Sub gmapOSMTileMap_OnMapZoomChanged() Handles gmapOSMTileMap.OnMapZoomChanged
        ' During RefreshOSMTileMap the zoom steps stop here, because that method rebuilds these
        ' overlays itself.
        If RefreshingTileMap Then Exit Sub
        RefreshPictureOverlay()
        RefreshShader()
        RefreshTitle()
    End Sub

    Private Sub ribtogMarkers_PressedChanged(sender As Object, e As EventArgs) Handles ribtogMarkerVisible.PressedChanged, ribtogMarkerTags.PressedChanged, ribtogGeoReference.PressedChanged
        If InternalCall Then Exit Sub
        ' The three toggles are read together. Markers are rebuilt first and then attached by the
        ' tile-map refresh.
        MarkerVisible = ribtogMarkerVisible.Pressed
        MarkerTagsVisible = ribtogMarkerTags.Pressed
        MarkerOfGeoReferenceVisible = ribtogGeoReference.Pressed
        RefreshPointListMarker()
        RefreshOSMTileMap()
    End Sub

    Private Sub ribchkOverlaysMarkerVisible_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkOverlaysMarkerVisible.CheckedChanged
        If InternalCall Then Exit Sub
        ' Hides or shows the marker layer without rebuilding it.
        MarkerOverlay.IsVisibile = ribchkOverlaysMarkerVisible.Checked
        gmapOSMTileMap.Refresh()
    End Sub

    Private Sub ribchkLineJoinPointgroups_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkLineJoinPointgroups.CheckedChanged
        If InternalCall Then Exit Sub
        MarkerGroupLine = ribchkLineJoinPointgroups.Checked
        RefreshPointListMarker()
        RefreshOSMTileMap()
    End Sub

    ''' <summary>
    ''' Cursor position in WGS84, UTM and as UTM grid reference (as in AreaDigitizer).
    ''' </summary>
    Private Sub gmapOSMTileMap_MouseMove(sender As Object, e As MouseEventArgs) Handles gmapOSMTileMap.MouseMove
        ' Each mouse move shows the position under the cursor in three forms: degrees, UTM metres
        ' in the zone of that longitude, and a grid reference with its spaces removed.
        Dim P As PointLatLng = gmapOSMTileMap.FromLocalToLatLng(e.X, e.Y)
        CurrentGeoFromTileMap = P
        Dim Zone As Integer = Elribex.Foundation.Cartographics.Cartographics.GetUTMZone(P.Lng)
        Dim Geo As New GeodeticPoint(P.Lng, P.Lat, 0.0)
        Dim Pla As PlanePoint = CoordinateSystems.ProjectSPH2UTM(Geo, GeoDatum.WGS84, CShort(Zone))

        ribtxtLatitude.Text = Format(P.Lat, "0.00000") & " °"
        ribtxtLongitude.Text = Format(P.Lng, "0.00000") & " °"
        ribtxtEasting.Text = Format(Pla.Easting, "0.0") & " m"
        ribtxtNorthing.Text = Format(Pla.Northing, "0.0") & " m"
        ribtxtUTMMessage.Text = Replace(CoordinateSystems.ProjectUTM2UTMREF(Pla.x, Pla.y, CShort(Zone), GeoDatum.WGS84, 5, True), " ", "")
    End Sub

    Private Sub ribbutDeleteHitter_Click(sender As Object, e As EventArgs) Handles ribbutDeleteHitter.Click
        ' Only the marker goes; the coordinates stay in the boxes (see tooltip).
        HitterPoint = New PointLatLng()
        RefreshPointListMarker()
        RefreshOSMTileMap()
    End Sub

    Private Sub ribtogMeasureShow_Click(sender As Object, e As EventArgs) Handles ribtogMeasureShow.Click
        If InternalCall Then Exit Sub
        MeasureVisible = ribtogMeasureShow.Pressed
        RefreshMeasure()
        RefreshOSMTileMap()
    End Sub

    ''' <summary>
    ''' Double click: left sets the measure reference, right the measure target; with Ctrl held a
    ''' left double click moves the current point there.
    ''' </summary>
    Private Sub gmapOSMTileMap_DoubleClick(sender As Object, e As EventArgs) Handles gmapOSMTileMap.DoubleClick
        ' DoubleClick passes plain EventArgs in general; when it is not a MouseEventArgs, the
        ' position and buttons are read now. If no button is still held by then, Button is None
        ' and the Case Else branch ignores the double click.
        Dim M As MouseEventArgs = TryCast(e, MouseEventArgs)
        If M Is Nothing Then
            Dim Local As System.Drawing.Point = gmapOSMTileMap.PointToClient(Control.MousePosition)
            M = New MouseEventArgs(Control.MouseButtons, 2, Local.X, Local.Y, 0)
        End If
        Dim P As PointLatLng = gmapOSMTileMap.FromLocalToLatLng(M.X, M.Y)
        ' Ctrl + left double click moves the current point. The position is converted to metres
        ' from the origin and rounded to 0.1 m, and z is kept; for example, 123.456 m east becomes
        ' x = 123.5. Nothing moves in read-only mode or without a current point.
        If ShiftMode AndAlso M.Button = MouseButtons.Left Then
            If CurrentPoint Is Nothing OrElse IsReadOnly Then Exit Sub
            Dim D As PointF = GetMeterFromGeoReference(P)
            CurrentPoint.x = Math.Round(D.X, 1)
            CurrentPoint.y = Math.Round(D.Y, 1)
            ReBuildControls()
            Exit Sub
        End If
        Select Case M.Button
            Case MouseButtons.Left
                ' Each double click replaces the previous marker, so there is at most one
                ' reference and one target.
                MeasureReferenceMarker = New GMarkerGoogle(P, GMarkerGoogleType.orange_small)
            Case MouseButtons.Right
                MeasureTargetMarker = New GMarkerGoogle(P, GMarkerGoogleType.red_small)
            Case Else
                Exit Sub
        End Select
        RefreshMeasure()
        RefreshOSMTileMap()
    End Sub

    Private Sub gmapOSMTileMap_KeyDown(sender As Object, e As KeyEventArgs) Handles gmapOSMTileMap.KeyDown
        ' ShiftMode follows the Ctrl key only while the map has keyboard focus, and releasing any
        ' key clears it.
        ShiftMode = e.Control
    End Sub

    Private Sub gmapOSMTileMap_KeyUp(sender As Object, e As KeyEventArgs) Handles gmapOSMTileMap.KeyUp
        ShiftMode = False
    End Sub

    ''' <summary>
    ''' Copies the map (with labels) to the clipboard, as the map's context menu does.
    ''' </summary>
    Private Sub ribbutTileToClipboard_Click(sender As Object, e As EventArgs) Handles ribbutTileToClipboard.Click
        ' ToImage renders the map with its attached overlays, so markers, lines and title are part
        ' of the picture.
        Clipboard.Clear()
        Clipboard.SetImage(gmapOSMTileMap.ToImage())
    End Sub

    ''' <summary>
    ''' Saves the map picture as PNG, as the map's context menu does.
    ''' </summary>
    Private Sub ribbutSaveTileMapToFile_Click(sender As Object, e As EventArgs) Handles ribbutSaveTileMapToFile.Click
        Using Dialog As New SaveFileDialog
            With Dialog
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Speichern der Karte"
                .Filter = "Bild Datei (*.png)|*.png"
                .OverwritePrompt = True
                If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' The rendered image is copied into a new Bitmap before saving, and the Using
                ' block disposes both.
                Using MapImage As Image = gmapOSMTileMap.ToImage(), Picture As New Bitmap(MapImage)
                    Picture.Save(.FileName, Imaging.ImageFormat.Png)
                End Using
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Lays a saved map picture over the map, centred on the current view.
    ''' </summary>
    Private Sub ribbutLoadTileMapFromFile_Click(sender As Object, e As EventArgs) Handles ribbutLoadTileMapFromFile.Click
        Using Dialog As New OpenFileDialog
            With Dialog
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                .Title = "Laden einer Karte"
                .Filter = "Bild Datei (*.png)|*.png"
                If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' A saved map picture is placed like any overlay picture, centred on the current
                ' map position.
                AddOverlayPicture(.FileName, gmapOSMTileMap.Position)
            End With
        End Using
    End Sub

    Private Sub ribchkTitle_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkShowTitle.CheckedChanged, ribchkMaptitleSouth.CheckedChanged
        If InternalCall Then Exit Sub
        ' Both checkboxes share this handler and are read together.
        MapTitle = ribchkShowTitle.Checked
        MapTitleToSouth = ribchkMaptitleSouth.Checked
        RefreshOSMTileMap()
    End Sub

    Private Sub ribnumTitleShift_ValueChanged(sender As Object, e As EventArgs) Handles ribnumTitleHorizontalShift.ValueChanged, ribnumTitleVerticalShift.ValueChanged
        If InternalCall Then Exit Sub
        ' The shifts are whole pixels. Only the title is rebuilt, and then the map is repainted.
        MapTitleShiftHorizontal = CInt(ribnumTitleHorizontalShift.Value)
        MapTitleShiftVertical = CInt(ribnumTitleVerticalShift.Value)
        RefreshTitle()
        gmapOSMTileMap.Refresh()
    End Sub

    Private Sub ribShader_Changed(sender As Object, e As EventArgs) Handles ribchkOverlaysShader.CheckedChanged, ribtrcShader.ValueChanged
        If InternalCall Then Exit Sub
        ApplyShader = ribchkOverlaysShader.Checked
        ' Checkbox and slider share this handler, and the tile-map refresh rebuilds the veil.
        ShadeA = ribtrcShader.Value
        RefreshOSMTileMap()
    End Sub

    Private Sub ribchkOSMTileMapGrey_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkOSMTileMapGrey.CheckedChanged
        If InternalCall Then Exit Sub
        OSMTileMapGrayScaleMode = ribchkOSMTileMapGrey.Checked
        RefreshOSMTileMap()
    End Sub

#End Region

#Region "Ribbon: overlay pictures"

    Private Sub AddOverlayPicture(ByVal Filename As String, ByVal Position As PointLatLng)
        ' The picture loads its file in the constructor. A failed load is reported and nothing is
        ' added.
        Dim P As New GMAPOverLayPicture(Filename)
        If Not P.IsLoaded Then
            MyBase.MSGBox("Das Bild konnte nicht geladen werden: " & Filename, MsgBoxStyle.Exclamation, "Bild", "", "")
            Exit Sub
        End If
        P.Text = Path.GetFileNameWithoutExtension(Filename)
        P.Position = Position
        ' Pictures are keyed by file name, so adding the same file again replaces the earlier
        ' entry and its settings.
        If PictureList.ContainsKey(P.Filename) Then PictureList.Remove(P.Filename)
        PictureList.Add(P.Filename, P)
        CurrentPicture = P
        ' Adding a picture switches the picture layer on, so the new picture is seen at once.
        ApplyPictures = True
        RefreshControls()
    End Sub

    Private Sub ribbutOverlayAddPicture_Click(sender As Object, e As EventArgs) Handles ribbutOverlayAddPicture.Click
        Using Dialog As New OpenFileDialog
            With Dialog
                .Title = "Bild einblenden"
                .Filter = "Bilder (*.png;*.jpg;*.jpeg;*.bmp;*.gif)|*.png;*.jpg;*.jpeg;*.bmp;*.gif"
                If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                AddOverlayPicture(.FileName, gmapOSMTileMap.Position)
            End With
        End Using
    End Sub

    Private Sub ribchkOverlaysPictures_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkOverlaysPictures.CheckedChanged
        If InternalCall Then Exit Sub
        ApplyPictures = ribchkOverlaysPictures.Checked
        RefreshOSMTileMap()
    End Sub

    ''' <summary>
    ''' A click on a picture makes it the current picture, a click on a point marker the current
    ''' point.
    ''' </summary>
    Private Sub gmapOSMTileMap_OnMarkerClick(item As GMapMarker, e As MouseEventArgs) Handles gmapOSMTileMap.OnMarkerClick
        ' Pictures are checked before point markers. Clicks on any other marker (origin, hitter,
        ' measure, title) change nothing.
        For Each P As GMAPOverLayPicture In PictureList.Values
            If P.Marker Is item Then
                CurrentPicture = P
                RefreshControls()
                Exit Sub
            End If
        Next
        For Each Pair As KeyValuePair(Of CalculationPoint, GMarkerGoogle) In PointListMarker
            If Pair.Value Is item Then
                CurrentPoint = Pair.Key
                RefreshControls()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub ribbutCurrentPictureDelete_Click(sender As Object, e As EventArgs) Handles ribbutCurrentPictureDelete.Click
        If CurrentPicture Is Nothing Then Exit Sub
        PictureList.Remove(CurrentPicture.Filename)
        CurrentPicture = Nothing
        RefreshControls()
    End Sub

    Private Sub ribnumOverlayPictureSize_ValueChanged(sender As Object, e As EventArgs) Handles ribnumOverlayPictureWidth.ValueChanged, ribnumOverlayPictureHeight.ValueChanged, ribnumOverlayPictureRotation.ValueChanged
        If InternalCall OrElse CurrentPicture Is Nothing Then Exit Sub
        With CurrentPicture
            Dim W As Integer = CInt(ribnumOverlayPictureWidth.Value)
            Dim H As Integer = CInt(ribnumOverlayPictureHeight.Value)
            ' With KeepRatio on, the height box is ignored and the height follows the width.
            ' Example: 400 px wide with Ratio 0.75 (height / width) gives 300 px.
            If .KeepRatio Then H = CInt(W * .Ratio)
            .Size = New Size(W, H)
            .Rotation = CDbl(ribnumOverlayPictureRotation.Value)
        End With
        RefreshControls()
    End Sub

    Private Sub ribchkOverlayPictureKeepRatio_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkOverlayPictureKeepRatio.CheckedChanged
        If InternalCall OrElse CurrentPicture Is Nothing Then Exit Sub
        With CurrentPicture
            .KeepRatio = ribchkOverlayPictureKeepRatio.Checked
            ' Switching KeepRatio on recalculates the height from the current width at once.
            If .KeepRatio Then .Size = New Size(.Size.Width, CInt(.Size.Width * .Ratio))
        End With
        RefreshControls()
    End Sub

    Private Sub ribbutOverlayPictureResetToStandard_Click(sender As Object, e As EventArgs) Handles ribbutOverlayPictureResetToStandard.Click
        If CurrentPicture Is Nothing Then Exit Sub
        CurrentPicture.ResetToStandardSize()
        RefreshControls()
    End Sub

    Private Sub ribbutOverlayPictureResetToOrigin_Click(sender As Object, e As EventArgs) Handles ribbutOverlayPictureResetToOrigin.Click
        If CurrentPicture Is Nothing Then Exit Sub
        With CurrentPicture
            .Rotation = 0
            ' Goes back to the original bitmap's pixel size with no rotation. Ratio is recomputed
            ' as height / width, so 800 x 600 gives 0.75.
            .Size = .OrigBMP.Size
            .Ratio = .Size.Height / .Size.Width
        End With
        RefreshControls()
    End Sub

    Private Sub ribchkCurrentPictureShowName_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkCurrentPictureShowName.CheckedChanged
        If InternalCall OrElse CurrentPicture Is Nothing Then Exit Sub
        CurrentPicture.ApplyName = ribchkCurrentPictureShowName.Checked
        ' The name box's current text is taken over as well, so the label shows the latest name.
        CurrentPicture.Text = ribtxtOverlayPicturesName.Text
        RefreshControls()
    End Sub

    Private Sub ribnumOverlayPicturesPosition_ValueChanged(sender As Object, e As EventArgs) Handles ribnumOverlayPicturesLon.ValueChanged, ribnumOverlayPicturesLat.ValueChanged
        If InternalCall OrElse CurrentPicture Is Nothing Then Exit Sub
        ' PointLatLng takes latitude first.
        CurrentPicture.Position = New PointLatLng(CDbl(ribnumOverlayPicturesLat.Value), CDbl(ribnumOverlayPicturesLon.Value))
        RefreshControls()
    End Sub

    Private Sub ribbutCurrentPictureCenterMap_Click(sender As Object, e As EventArgs) Handles ribbutCurrentPictureCenterMap.Click
        If CurrentPicture Is Nothing Then Exit Sub
        gmapOSMTileMap.Position = CurrentPicture.Position
        RefreshOSMTileMap()
    End Sub

    Private Sub ribbutCurrentPictureTransperencyColor_Click(sender As Object, e As EventArgs) Handles ribbutCurrentPictureTransperencyColor.Click
        If CurrentPicture Is Nothing Then Exit Sub
        ' The dialog opens with the picture's current transparency colour; cancelling keeps that
        ' colour.
        Using Dialog As New ColorDialog With {.Color = CurrentPicture.TransparencyColor}
            If Dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            CurrentPicture.TransparencyColor = Dialog.Color
        End Using
        RefreshControls()
    End Sub

    Private Sub ribchkCurrentPicture_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkCurrentPictureApplyTransparency.CheckedChanged, ribchkCurrentPictureIsMap.CheckedChanged
        If InternalCall OrElse CurrentPicture Is Nothing Then Exit Sub
        ' Both checkboxes share this handler. The metre width is copied too, so a picture marked
        ' as a map gets its ground width at once.
        CurrentPicture.ApplyTransparency = ribchkCurrentPictureApplyTransparency.Checked
        CurrentPicture.IsMap = ribchkCurrentPictureIsMap.Checked
        CurrentPicture.OrigWidthInMeter = CDbl(ribnumCurrentPictureMaterWidth.Value)
        RefreshControls()
    End Sub

    Private Sub ribnumCurrentPictureMaterWidth_ValueChanged(sender As Object, e As EventArgs) Handles ribnumCurrentPictureMaterWidth.ValueChanged
        If InternalCall OrElse CurrentPicture Is Nothing Then Exit Sub
        CurrentPicture.OrigWidthInMeter = CDbl(ribnumCurrentPictureMaterWidth.Value)
        RefreshControls()
    End Sub

#End Region

#Region "Ribbon: marker of the current point"

    Private Sub ribfntMarkerFont_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribfntMarkerFont.SelectedIndexChanged, ribnumMarkerFontSize.ValueChanged
        If InternalCall OrElse CurrentPoint Is Nothing Then Exit Sub
        ' An empty font name keeps the previous family. MarkerFontfamilyName, MarkerFontSize and
        ' MarkerFont are updated as well, and RefreshTitle uses MarkerFontfamilyName for the map
        ' title.
        If ribfntMarkerFont.Text <> "" Then MarkerFontfamilyName = ribfntMarkerFont.Text
        MarkerFontSize = CSng(ribnumMarkerFontSize.Value)
        MarkerFont = New Font(MarkerFontfamilyName, MarkerFontSize)
        CurrentPoint.Marker.ToolTipFont = MarkerFont
        RefreshControls()
    End Sub

    Private Sub ribtabCurrentPointForeColor_Click(sender As Object, e As EventArgs) Handles ribtabCurrentPointForeColor.Click, ribtabCurrentPointForeColor.SelectedColorChanged
        If InternalCall OrElse CurrentPoint Is Nothing Then Exit Sub
        ' Both the colour picker's click and its colour change apply the colour.
        CurrentPoint.Marker.SetTooltipForegroundFromColor(ribtabCurrentPointForeColor.Color)
        RefreshControls()
    End Sub

    Private Sub ribbutCurrentPointBackColor_Click(sender As Object, e As EventArgs) Handles ribbutCurrentPointBackColor.Click
        If CurrentPoint Is Nothing Then Exit Sub
        Using Dialog As New ColorDialog With {.Color = CurrentPoint.Marker.GetTooltipFillColor}
            If Dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            CurrentPoint.Marker.SetTooltipFillFromColor(Dialog.Color)
        End Using
        RefreshControls()
    End Sub

    ''' <summary>
    ''' The nine offset buttons carry their Compass in Tag (InitializeControl).
    ''' </summary>
    Private Sub ribbutCurrentPointOffset_Click(sender As Object, e As EventArgs) Handles ribbutCurrentPointOffsetUL.Click, ribbutCurrentPointOffsetUC.Click,
            ribbutCurrentPointOffsetUR.Click, ribbutCurrentPointOffsetCL.Click, ribbutCurrentPointOffsetCC.Click, ribbutCurrentPointOffsetCR.Click,
            ribbutCurrentPointOffsetLL.Click, ribbutCurrentPointOffsetLC.Click, ribbutCurrentPointOffsetLR.Click
        If CurrentPoint Is Nothing Then Exit Sub
        ' The button's Tag holds the Compass position. SetOffsetFromShift is then called, so the
        ' marker's offset matches the new position together with Shift.
        CurrentPoint.Marker.BoxAdjustment = CType(CType(sender, C1.Win.Ribbon.RibbonButton).Tag, Compass)
        CurrentPoint.Marker.SetOffsetFromShift()
        RefreshControls()
    End Sub

    Private Sub ribnumCurrentPointShift_ValueChanged(sender As Object, e As EventArgs) Handles ribnumCurrentPointShift.ValueChanged
        If InternalCall OrElse CurrentPoint Is Nothing Then Exit Sub
        CurrentPoint.Marker.Shift = CInt(ribnumCurrentPointShift.Value)
        CurrentPoint.Marker.SetOffsetFromShift()
        RefreshControls()
    End Sub

    Private Sub ribcmbTooltipForm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbTooltipForm.SelectedIndexChanged
        If InternalCall OrElse ribcmbTooltipForm.SelectedIndex < 0 Then Exit Sub
        ' The combo index is cast to BoxShape, so its items must keep the enum's order. The shape
        ' applies to every point's tooltip, not only the current one.
        MarkerTooltipShape = CType(ribcmbTooltipForm.SelectedIndex, BoxShape)
        RefreshControls()
    End Sub

    Private Sub ribcmbCurrentPointMarkerFromEnum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbCurrentPointMarkerFromEnum.SelectedIndexChanged
        If InternalCall OrElse CurrentPoint Is Nothing OrElse ribcmbCurrentPointMarkerFromEnum.SelectedIndex < 0 Then Exit Sub
        ' Choosing a standard marker switches the custom bitmap off, so the choice is visible at
        ' once.
        CurrentPoint.Marker.GoogleMarker = CType(ribcmbCurrentPointMarkerFromEnum.SelectedIndex, MarkerGoogleType)
        CurrentPoint.Marker.UseElribexMarker = False
        RefreshControls()
    End Sub

    Private Sub ribcmbCurrentPointMarkerFromImage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ribcmbCurrentPointMarkerFromImage.SelectedIndexChanged
        If InternalCall OrElse CurrentPoint Is Nothing OrElse ribcmbCurrentPointMarkerFromImage.SelectedIndex < 0 Then Exit Sub
        With CurrentPoint.Marker
            ' The bitmap for the chosen image is set and then switched on. The combo index must
            ' match MarkerBMP's order.
            .ElribexMarker = CType(ribcmbCurrentPointMarkerFromImage.SelectedIndex, MarkerBMP)
            .SetMarkerBitmap(.ElribexMarker)
            .UseElribexMarker = True
        End With
        RefreshControls()
    End Sub

    Private Sub ribchkUseElribexMarker_CheckedChanged(sender As Object, e As EventArgs) Handles ribchkUseElribexMarker.CheckedChanged
        If InternalCall OrElse CurrentPoint Is Nothing Then Exit Sub
        CurrentPoint.Marker.UseElribexMarker = ribchkUseElribexMarker.Checked
        RefreshControls()
    End Sub

    Private Sub ribbutCurrentPointApply_Click(sender As Object, e As EventArgs) Handles ribbutCurrentPointApplyAll.Click, ribbutCurrentPointApplyGroup.Click
        If CurrentPoint Is Nothing Then Exit Sub
        ' The group button limits copying to points with the same group name. For an ungrouped
        ' point, that means all other ungrouped points.
        Dim GroupOnly As Boolean = sender Is ribbutCurrentPointApplyGroup
        For Each P As CalculationPoint In _PointList
            If P IsNot CurrentPoint AndAlso (Not GroupOnly OrElse P.Groupname = CurrentPoint.Groupname) Then
                P.Marker.CopyFromMarker(CurrentPoint.Marker)
            End If
        Next
        RefreshControls()
    End Sub

#End Region

#Region "Ribbon: GPX import, HPGL export"

    Private Sub ribbutImportGPX_Click(sender As Object, e As EventArgs) Handles ribbutImportGPX.Click
        ' Clipboard text is parsed as GPX, and ImportGPX reports text that is not valid XML.
        If Not Clipboard.ContainsText Then
            MyBase.MSGBox("Die Zwischenablage enthält keinen GPX-Text.", MsgBoxStyle.Exclamation, "GPX-Import", "", "")
            Exit Sub
        End If
        ImportGPX(Clipboard.GetText, "Zwischenablage")
    End Sub

    Private Sub ribbutImportGPXFromFile_Click(sender As Object, e As EventArgs) Handles ribbutImportGPXFromFile.Click
        Using Dialog As New OpenFileDialog
            With Dialog
                .Title = "Import einer GPX Datei"
                .Filter = "GPX Datei (*.gpx)|*.gpx|Alle Dateien (*.*)|*.*"
                If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' The file name without extension names unnamed routes, for example "Tour 1".
                ImportGPX(File.ReadAllText(.FileName), Path.GetFileNameWithoutExtension(.FileName))
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Reads every track (trk/trkseg/trkpt) and route (rte/rtept) of a GPX text as a GPX route in
    ''' metres from the georeference, shows it on the map and raises NewGPXRoute for each.
    ''' </summary>
    Private Sub ImportGPX(ByVal GPXText As String, ByVal Source As String)
        Dim Routes As New List(Of CalculationRoute)
        Try
            Dim Doc As New XmlDocument
            Doc.LoadXml(GPXText)
            Dim Paths As New List(Of XmlNode)
            ' local-name() matches elements in any namespace, so GPX files with or without a
            ' namespace are read alike. All path nodes are collected first and then read.
            For Each N As XmlNode In Doc.SelectNodes("//*[local-name()='trkseg' or local-name()='rte']")
                Paths.Add(N)
            Next
            For Each PathNode As XmlNode In Paths
                Dim Name As String = ""
                Dim NameNode As XmlNode = PathNode.SelectSingleNode("*[local-name()='name']")
                ' A route's name is its own name child; for a track segment without one, it is the
                ' name of its parent track.
                If NameNode Is Nothing AndAlso PathNode.ParentNode IsNot Nothing Then NameNode = PathNode.ParentNode.SelectSingleNode("*[local-name()='name']")
                If NameNode IsNot Nothing Then Name = NameNode.InnerText
                ' Unnamed routes are numbered after all earlier and new ones. With two routes
                ' already imported, the first unnamed new one from the clipboard is
                ' "Zwischenablage 3".
                If Name = "" Then Name = Source & " " & (GPXRoutes.Count + Routes.Count + 1).ToString
                Dim Route As New CalculationRoute(CalculationLineType.GPXRoute, Name)
                For Each PointNode As XmlNode In PathNode.SelectNodes("*[local-name()='trkpt' or local-name()='rtept']")
                    ' Coordinates are parsed with the invariant culture, so a dot is the decimal
                    ' separator, as in GPX. A point without lat or lon ends in the Catch, and then
                    ' nothing from this import is added.
                    Dim Lat As Double = Double.Parse(PointNode.Attributes("lat").Value, Globalization.CultureInfo.InvariantCulture)
                    Dim Lon As Double = Double.Parse(PointNode.Attributes("lon").Value, Globalization.CultureInfo.InvariantCulture)
                    Dim Height As Double = 0
                    Dim EleNode As XmlNode = PointNode.SelectSingleNode("*[local-name()='ele']")
                    ' A missing or unreadable elevation gives 0, because TryParse sets Height to 0
                    ' on failure.
                    If EleNode IsNot Nothing Then Double.TryParse(EleNode.InnerText, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Height)
                    ' Each point is stored in metres from the georeference for chart and HPGL, and
                    ' keeps its original degrees in UserData for the map.
                    Dim D As PointF = GetMeterFromGeoReference(New PointLatLng(Lat, Lon))
                    Dim P As New CalculationPoint(D.X, D.Y, 0, Height)
                    P.GeoReferenceGEOWGS84 = GeoReference.GeoReferenceGEOWGS84
                    P.UserData = New PointLatLng(Lat, Lon)
                    Route.AddPoint(P)
                Next
                ' Paths with fewer than two points cannot form a line and are dropped.
                If Route.Waypoints.Count > 1 Then Routes.Add(Route)
            Next
        Catch ex As Exception
            MyBase.MSGBox("Die GPX-Daten konnten nicht gelesen werden.", MsgBoxStyle.Critical, "GPX-Import", ex.Message, "")
            Exit Sub
        End Try
        ' Routes are collected first and added only after the whole text has been read, so a
        ' failing text adds nothing.
        If Routes.Count = 0 Then
            MyBase.MSGBox("Die GPX-Daten enthalten keine Strecke.", MsgBoxStyle.Exclamation, "GPX-Import", "", "")
            Exit Sub
        End If
        ' Only now do the routes join GPXRoutes, which RefreshPointListMarker draws and GetHPGL
        ' exports.
        GPXRoutes.AddRange(Routes)
        RefreshControls()
        ' The event is raised once per new route, after the map already shows them.
        For Each Route As CalculationRoute In Routes
            RaiseEvent NewGPXRoute(Route)
        Next
    End Sub

    Private Sub ribbutExportHPGL_Click(sender As Object, e As EventArgs) Handles ribbutExportHPGL.Click
        Using Dialog As New SaveFileDialog
            With Dialog
                .Title = "Export HPGL"
                .Filter = "HPGL Datei (*.plt)|*.plt|HPGL Datei (*.hpgl)|*.hpgl"
                .AddExtension = True
                .OverwritePrompt = True
                If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' Written as ASCII, so characters outside ASCII in point names become "?".
                File.WriteAllText(.FileName, GetHPGL(), System.Text.Encoding.ASCII)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' HPGL of the GPX routes (polylines) and the points (a cross and the name) in local metres
    ''' of the list, HPGLUnitsPerMeter plotter units per metre.
    ''' </summary>
    Private Function GetHPGL() As String
        Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        ' U converts metres into whole plotter units, written with the invariant culture so no
        ' group separators appear. Example: 1.5 m gives 60, and 10 m gives 400.
        Dim U = Function(Value As Double) CLng(Math.Round(Value * HPGLUnitsPerMeter)).ToString(Inv)
        Dim Out As New System.Text.StringBuilder
        ' IN initialises the plotter and SP1 selects pen 1. The output ends with PU;SP0, which
        ' lifts the pen and puts it away.
        Out.Append("IN;SP1;")
        For Each Route As CalculationRoute In GPXRoutes
            For i As Integer = 0 To Route.Waypoints.Count - 1
                Dim P As CalculationPoint = Route.Waypoints(i)
                ' Each route becomes one polyline: pen up to its first point, then pen down
                ' through the rest, with commas between coordinates. Example: (0,0), (1,0), (2,1)
                ' gives "PU0,0;PD40,0,80,40;".
                If i = 0 Then
                    Out.Append("PU" & U(P.x) & "," & U(P.y) & ";PD")
                Else
                    Out.Append(If(i > 1, ",", "") & U(P.x) & "," & U(P.y))
                End If
            Next
            If Route.Waypoints.Count > 0 Then Out.Append(";" & vbLf)
        Next
        For Each P As CalculationPoint In _PointList
            ' Each point gets a cross with 1 m arms each way, and its name 1.5 m up and to the
            ' right. Example: a point at (10, 20) gives PU360,800;PD440,800; then
            ' PU400,760;PD400,840; and the label at 460,860.
            Out.Append("PU" & U(P.x - 1) & "," & U(P.y) & ";PD" & U(P.x + 1) & "," & U(P.y) & ";")
            Out.Append("PU" & U(P.x) & "," & U(P.y - 1) & ";PD" & U(P.x) & "," & U(P.y + 1) & ";")
            ' Line breaks in the name become spaces. ChrW(3) (ETX), the default HPGL label
            ' terminator, ends the label.
            Out.Append("PU" & U(P.x + 1.5) & "," & U(P.y + 1.5) & ";LB" & P.Name.Replace(vbCrLf, " ").Replace(vbLf, " ") & ChrW(3) & vbLf)
        Next
        Out.Append("PU;SP0;" & vbLf)
        Return Out.ToString
    End Function

#End Region

End Class
End Namespace
