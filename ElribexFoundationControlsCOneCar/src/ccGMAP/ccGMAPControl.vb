' Extends the GMap.NET WinForms map control with hover highlighting of markers, routes and
' polygons, and a right-click menu whose Tag carries the clicked coordinate. Labels from a
' MapLabeling object are painted over the map. The control also keeps three overlays of its own: a
' watermark, a metric ruler and a UTM grid. Hover events call the Selected* setters, which draw a
' non-hit-testable copy of the hovered item into a temporary overlay. The watermark, ruler and
' grid are placed from screen pixels converted to lat/lng. Their geometry therefore goes stale
' when the view moves, so they are cleared and rebuilt on resize, mouse-up and zoom change; the
' watermark and ruler are also rebuilt during drag.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.Internals
Imports GMap.NET.CacheProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips
Imports Elribex.Foundation.Cartographics.MapLabeling
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Geometry
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Line = Elribex.Foundation.Geometry.TwoD.[Class].Line

Namespace ccGMAP
    Public Class ccGMAPControl
        Inherits GMapControl
        ''' <summary>
        ''' Supplies the label book, the marker indicator bitmap and the label painting. When set to
        ''' Nothing, Paint and ToImage skip label drawing.
        ''' </summary>
        Private _Labeling As New MapLabeling

        ''' <summary>
        ''' Builds the default right-click menu in the constructor and refreshes its items each time
        ''' CS opens.
        ''' </summary>
        Private WithEvents MapContextMenuStrip As MapContextMenuStrip = Nothing
        ''' <summary>
        ''' Its items are refreshed on menu opening only while it is not Nothing.
        ''' </summary>
        Private WithEvents MapDitizerMenuStrip As MapDigitizerMenuStrip = Nothing

        ''' <summary>
        ''' Hover selection state. The polygon, route and marker setters each mirror their item into
        ''' TOV as a highlight; the label is only stored.
        ''' </summary>
        Private _SelectedLabel As MapLabel = Nothing
        Private _SelectedMarker As GMapMarker = Nothing
        Private _SelectedPolygon As GMapPolygon = Nothing
        Private _SelectedRoute As GMapRoute = Nothing

        ''' <summary>
        ''' Name of the overlay that holds selection highlights. The overlay itself is created on
        ''' first access through TOV.
        ''' </summary>
        Private TempOverlayName As String = "#TemporaryItems"
        Private TempOverlay As GMapOverlay = Nothing

        ''' <summary>
        ''' The menu shown on right click. While it is Nothing, the MouseClick handler does nothing
        ''' at all, including clearing selections. WithEvents keeps CS_Opening attached to whichever
        ''' menu is assigned.
        ''' </summary>
        Private WithEvents CS As ContextMenuStrip = Nothing
        ''' <summary>
        ''' Controls whether hovering selects items. It is also pushed onto every item's
        ''' IsHitTestVisible by the HitTest setter.
        ''' </summary>
        Private _HitTest As Boolean = True
        ''' <summary>
        ''' Cleared by OnMapDrag so that the click ending a drag does not open the menu. Set back to
        ''' True after every click.
        ''' </summary>
        Private CMEnabled As Boolean = True
        Private MouseDownOnMap As Boolean = False

        ''' <summary>
        ''' Watermark settings. Each setter rebuilds the watermark immediately through
        ''' RefreshWaterMark.
        ''' </summary>
        Private _WatermarkVisisble As Boolean = True
        Private WatermarkOverlay As GMapOverlay = Nothing
        Private _WatermarkLogo As Bitmap = Nothing
        Private _WatermarkText As String = ""
        Private _WatermarkVSNFD As Boolean = True

        Private _RulerVisible As Boolean = False
        Private RulerOverlay As GMapOverlay = Nothing

        ''' <summary>
        ''' True by default, so the grid is drawn from the first refresh unless switched off.
        ''' </summary>
        Private _UTMGridVisisble As Boolean = True
        Private UTMGridOverlay As GMapOverlay = Nothing

        ''' <summary>
        ''' While True, zoom changes do not rebuild the watermark, grid and ruler.
        ''' </summary>
        Private DoNotHandleZoomEvent As Boolean = False

        ''' <summary>
        ''' The menu object must exist before CS is read from it. The three overlays are registered
        ''' here so that the Refresh methods normally find them already present.
        ''' </summary>
        Sub New()
            MyBase.New
            MapContextMenuStrip = New MapContextMenuStrip(Me)
            CS = MapContextMenuStrip.GetSimpleMenu
            Me.DisableFocusOnMouseEnter = True
            WatermarkOverlay = New GMapOverlay("~WM")
            UTMGridOverlay = New GMapOverlay("~UG")
            RulerOverlay = New GMapOverlay("~RU")
            Overlays.Add(WatermarkOverlay)
            Overlays.Add(UTMGridOverlay)
            Overlays.Add(RulerOverlay)
        End Sub

        ''' <summary>
        ''' With both menus set to Nothing, right clicks neither open a menu nor clear selections,
        ''' because MouseClick is gated on CS.
        ''' </summary>
        Public Sub SetAsDigitizer()
            MapDitizerMenuStrip = Nothing
            CS = Nothing
            Me.DisableFocusOnMouseEnter = True
        End Sub

        ''' <summary>
        ''' Creates the highlight overlay lazily and re-adds it whenever it is missing from
        ''' Overlays, for example after the collection was cleared elsewhere. This lets every
        ''' Selected* setter use it without checks.
        ''' </summary>
        Private ReadOnly Property TOV As GMapOverlay
            Get
                If TempOverlay Is Nothing Then
                    TempOverlay = New GMapOverlay(TempOverlayName)
                End If

                If Not Overlays.Contains(TempOverlay) Then Overlays.Add(TempOverlay)
                Return TempOverlay
            End Get
        End Property

        ''' <summary>
        ''' Setting the value clears all selections first, so no stale highlight stays visible. It
        ''' then applies the value to every polygon, route and marker already present in every
        ''' overlay. Items added later keep their own flag.
        ''' </summary>
        Public Property HitTest As Boolean
            Get
                Return _HitTest
            End Get
            Set(ByVal value As Boolean)
                _HitTest = value
                ClearAllSelections()
                For Each o In Overlays
                    o.IsHitTestVisible = True

                    For Each pol In o.Polygons
                        pol.IsHitTestVisible = value
                    Next

                    For Each rte In o.Routes
                        rte.IsHitTestVisible = value
                    Next

                    For Each mrk In o.Markers
                        mrk.IsHitTestVisible = value
                    Next
                Next
            End Set
        End Property

        ''' <summary>
        ''' Assigning a new menu moves the Opening handling to it. Assigning Nothing disables the
        ''' click handling.
        ''' </summary>
        Public Property ContextMenuStrip As ContextMenuStrip
            Get
                Return CS
            End Get
            Set(value As ContextMenuStrip)
                CS = value
            End Set
        End Property

        ''' <summary>
        ''' May be replaced at run time. Painting reads this property on every Paint.
        ''' </summary>
        Public Property Labeling As MapLabeling
            Get
                Return _Labeling
            End Get
            Set(value As MapLabeling)
                _Labeling = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the label book of the current Labeling, so Labeling must not be Nothing when this
        ''' is used, for example by GetLabelOfMarker on marker hover.
        ''' </summary>
        Public ReadOnly Property LabelBook As Generic.Dictionary(Of String, MapLabels)
            Get
                Return _Labeling.LabelBook
            End Get
        End Property

        Public Shadows Property LevelsKeepInMemmory As Int32
            Get
                Return MyBase.LevelsKeepInMemory
            End Get
            Set
            End Set
        End Property

        ''' <summary>
        ''' returns map bitmap
        ''' </summary>
        Public Shadows Function ToImage() As Image
            ' Takes the base map snapshot and paints the labels into the same bitmap, so exported
            ' images show the labels as the screen does.
            Dim o As Bitmap = MyBase.ToImage
            If Labeling IsNot Nothing Then
                Labeling.Paint(Graphics.FromImage(o), Me)
            End If
            Return o
        End Function

        ''' <summary>
        ''' Runs after the base control painted the tiles, so labels appear on top. Skipped while
        ''' the control is hidden.
        ''' </summary>
        Private Sub ccGMAPControl_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
            If Labeling IsNot Nothing AndAlso Me.Visible Then Labeling.Paint(e.Graphics, sender)
        End Sub

        ''' <summary>
        ''' Clearing TOV.Routes first keeps at most one route highlight. The copy shares the
        ''' selected route's points but gets its own dashed dark red 3 px pen. It is not
        ''' hit-testable, so hovering the copy cannot raise route enter or leave events of its own.
        ''' </summary>
        Public Property SelectedRoute As GMapRoute
            Get
                Return _SelectedRoute
            End Get
            Set(value As GMapRoute)
                _SelectedRoute = value
                TOV.Routes.Clear()
                If _SelectedRoute IsNot Nothing Then

                    Dim r As New GMapRoute(_SelectedRoute.Points, "ausgewählt")
                    r.IsHitTestVisible = False
                    r.Stroke = New Pen(Color.DarkRed, 3.0F)
                    r.Stroke.DashStyle = DashStyle.DashDotDot
                    TOV.Routes.Add(r)
                    TOV.IsHitTestVisible = False
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as SelectedRoute. The previous highlight polygon is removed, and a
        ''' non-hit-testable dashed copy is added when the value is not Nothing.
        ''' </summary>
        Public Property SelectedPolygon As GMapPolygon
            Get
                Return _SelectedPolygon
            End Get
            Set(value As GMapPolygon)
                _SelectedPolygon = value
                TOV.Polygons.Clear()
                If _SelectedPolygon IsNot Nothing Then

                    Dim p As New GMapPolygon(_SelectedPolygon.Points, "ausgewählt")
                    p.IsHitTestVisible = False
                    p.Stroke = New Pen(Color.DarkRed, 3.0F)
                    p.Stroke.DashStyle = DashStyle.DashDotDot
                    TOV.Polygons.Add(p)
                    TOV.IsHitTestVisible = False
                End If
            End Set
        End Property

        ''' <summary>
        ''' Only stores the value. Labels get no highlight drawn here.
        ''' </summary>
        Public Property SelectedLabel As MapLabel
            Get
                Return _SelectedLabel
            End Get
            Set(value As MapLabel)
                _SelectedLabel = value
            End Set
        End Property

        ''' <summary>
        ''' The indicator is added only while HitTest is on and reads
        ''' Labeling.DummyMarkerBMPIndicator, so Labeling must be set. The offset centres the bitmap
        ''' on the marker position. For example, a 20×14 bitmap gives an offset of (-10, -7).
        ''' </summary>
        Public Property SelectedMarker As GMapMarker
            Get
                Return _SelectedMarker
            End Get
            Set(value As GMapMarker)
                _SelectedMarker = value
                TOV.Markers.Clear()

                If _SelectedMarker IsNot Nothing AndAlso _HitTest Then
                    'marker

                    Dim r As New Markers.GMarkerGoogle(New GMap.NET.PointLatLng(_SelectedMarker.Position.Lat, _SelectedMarker.Position.Lng), Labeling.DummyMarkerBMPIndicator)
                    r.Offset = New Point(-CInt(Labeling.DummyMarkerBMPIndicator.Width / 2), CInt(-Labeling.DummyMarkerBMPIndicator.Height / 2))
                    r.IsVisible = True
                    r.IsHitTestVisible = False
                    TOV.Markers.Add(r)
                    r.IsVisible = True
                    TOV.IsHitTestVisible = False
                End If
            End Set
        End Property

        Private Sub ccGMAPControl_OnExceptionThrown(ByVal exception As System.Exception) Handles Me.OnExceptionThrown

        End Sub

        ''' <summary>
        ''' Items are re-enabled on every click. A right click opens the menu only when not ending a
        ''' drag and when the menu is not focused. When a marker is hovered, the menu appears at the
        ''' marker's pixel and Tag holds the marker position; otherwise it appears at the cursor and
        ''' Tag holds the lat/lng under the cursor. Any other click closes the menu and clears all
        ''' selections.
        ''' </summary>
        Private Sub ccGMAPControl_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
            If CS IsNot Nothing Then
                Me.PolygonsEnabled = True
                Me.MarkersEnabled = True
                Me.RoutesEnabled = True
                If e.Button = Windows.Forms.MouseButtons.Right AndAlso CMEnabled AndAlso Not CS.Focused Then

                    If SelectedMarker IsNot Nothing Then
                        'marker
                        Dim pix = Me.FromLatLngToLocal(SelectedMarker.Position)
                        CS.Show(Me, New Point(CInt(pix.X), CInt(pix.Y)))
                        CS.Tag = SelectedMarker.Position
                    Else
                        'no marker: free map clicking
                        CS.Show(Me, e.Location)
                        CS.Tag = Me.FromLocalToLatLng(e.Location.X, e.Location.Y)
                    End If
                Else
                    CS.Close()
                    Me.ClearAllSelections()
                End If
                ' Resetting here means only the single click right after a drag is suppressed.
                CMEnabled = True
            End If
        End Sub

        ''' <summary>
        ''' Goes through the setters for polygon, route and marker so their highlights in TOV are
        ''' removed too. The label field is cleared directly because it has no highlight.
        ''' </summary>
        Public Sub ClearAllSelections()
            _SelectedLabel = Nothing
            Me.SelectedPolygon = Nothing
            Me.SelectedRoute = Nothing
            Me.SelectedMarker = Nothing
        End Sub

        ''' <summary>
        ''' The watermark and ruler are anchored to screen pixels, so they are rebuilt while
        ''' dragging. The UTM grid waits for mouse-up.
        ''' </summary>
        Private Sub ccGMAPControl_OnMapDrag() Handles Me.OnMapDrag
            CMEnabled = False
            RefreshWaterMark()
            RefreshRuler()
        End Sub

        ''' <summary>
        ''' Lets whichever menu builder exists update its items before the menu is displayed.
        ''' </summary>
        Private Sub CS_Opening(sender As Object, e As CancelEventArgs) Handles CS.Opening
            If MapContextMenuStrip IsNot Nothing Then MapContextMenuStrip.RefreshMenus(Me)
            If MapDitizerMenuStrip IsNot Nothing Then MapDitizerMenuStrip.RefreshMenus(Me)
        End Sub

        ''' <summary>
        ''' The owning label is looked up before the marker setter runs, so label and marker
        ''' selection change together. The cross cursor marks a selectable marker.
        ''' </summary>
        Private Sub ccGMAPControl_OnMarkerEnter(ByVal item As GMapMarker) Handles Me.OnMarkerEnter
            If Me.HitTest Then
                _SelectedLabel = GetLabelOfMarker(item)
                Me.SelectedMarker = item
                Cursor = Cursors.Cross
            End If
        End Sub

        Private Sub ccGMAPControl_OnRouteEnter(ByVal item As GMapRoute) Handles Me.OnRouteEnter
            If Me.HitTest Then
                Me.SelectedRoute = item
            End If
        End Sub

        Private Sub ccGMAPControl_OnPolygonEnter(ByVal item As GMapPolygon) Handles Me.OnPolygonEnter
            If Me.HitTest Then
                Me.SelectedPolygon = item
            End If
        End Sub

        ''' <summary>
        ''' Clears unconditionally, even when HitTest is off, so leaving a marker never leaves a
        ''' highlight or the cross cursor behind.
        ''' </summary>
        Private Sub ccGMAPControl_OnMarkerLeave(ByVal item As GMapMarker) Handles Me.OnMarkerLeave
            _SelectedLabel = Nothing
            Me.SelectedMarker = Nothing
            Cursor = Cursors.Default
        End Sub

        Private Sub ccGMAPControl_OnRouteLeave(ByVal item As GMapRoute) Handles Me.OnRouteLeave
            Me.SelectedRoute = Nothing
        End Sub

        Private Sub ccGMAPControl_OnPolygonLeave(ByVal item As GMapPolygon) Handles Me.OnPolygonLeave
            Me.SelectedPolygon = Nothing
        End Sub

        ''' <summary>
        ''' Losing focus drops every selection and highlight.
        ''' </summary>
        Private Sub ccGMAPControl_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
            ClearAllSelections()
        End Sub

        ''' <summary>
        ''' Searches every label of every group in LabelBook and compares markers by reference. It
        ''' stops at the first match. It returns Nothing when no label owns the item or when a
        ''' label's Marker is not a GMapMarker. Cost grows with the total label count on every
        ''' marker hover.
        ''' </summary>
        Private Function GetLabelOfMarker(ByVal item As GMapMarker) As MapLabel
            Dim f As Boolean = False
            Dim RL As MapLabel = Nothing
            For Each l In LabelBook.Values
                For Each lab In l.Labels.Values
                    Dim m As GMapMarker
                    m = TryCast(lab.Marker, GMapMarker)
                    If m IsNot Nothing Then
                        If m Is item Then
                            RL = lab
                            f = True
                            Exit For
                        End If
                    End If
                Next
                If f = True Then Exit For
            Next

            Return RL
        End Function

        ''' <summary>
        ''' The size is upper-right minus lower-left of the client rectangle, so both components are
        ''' positive for an unrotated view.
        ''' </summary>
        Public Function GetMapRectLatLng() As RectLatLng
            Dim myBottomLeft As PointLatLng = FromLocalToLatLng(ClientRectangle.Left, ClientRectangle.Bottom)
            Dim myUpperRight As PointLatLng = FromLocalToLatLng(ClientRectangle.Right, ClientRectangle.Top)
            Dim s As SizeLatLng = New SizeLatLng(myUpperRight.Lat - myBottomLeft.Lat, myUpperRight.Lng - myBottomLeft.Lng)
            Return New RectLatLng(myBottomLeft, s)
        End Function

        ''' <summary>
        ''' Projects the bottom-left client corner into the given zone on WGS84. Any exception from
        ''' conversion or projection yields Nothing.
        ''' </summary>
        Public Function GetMapLowerLeftInUTM(ByVal Zone As System.Int16) As PlanePoint
            Try
                Dim myBottomLeft As PointLatLng = FromLocalToLatLng(ClientRectangle.Left, ClientRectangle.Bottom)
                Return New PlanePoint(myBottomLeft.Lat, myBottomLeft.Lng, GeoDatum.WGS84, Zone)
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Counterpart of GetMapLowerLeftInUTM for the top-right client corner, also returning
        ''' Nothing on any exception.
        ''' </summary>
        Public Function GetMapUpperRightInUTM(ByVal Zone As System.Int16) As PlanePoint
            Try
                Dim myUpperRight As PointLatLng = FromLocalToLatLng(ClientRectangle.Right, ClientRectangle.Top)
                Return New PlanePoint(myUpperRight.Lat, myUpperRight.Lng, GeoDatum.WGS84, Zone)
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Width is the easting difference and height the northing difference in metres. When
        ''' either corner fails, Return Nothing on this structure yields an empty SizeF (0, 0), not
        ''' a null.
        ''' </summary>
        Public Function GetMapMeanSizeInMeter(ByVal Zone As System.Int16) As SizeF
            Dim ulen = GetMapUpperRightInUTM(Zone)
            Dim llen = GetMapLowerLeftInUTM(Zone)

            If ulen IsNot Nothing AndAlso llen IsNot Nothing Then
                Return New SizeF(CSng(ulen.Easting - llen.Easting), CSng(ulen.Northing - llen.Northing))
            Else
                Return Nothing
            End If

        End Function

        ''' <summary>
        ''' Chooses the UTM zone from the position's longitude and shifts on WGS84.
        ''' </summary>
        Public Function ShiftLatLngPosition(Position As PointLatLng, DeltaEastingInMeter As Double, DeltaNortingInMeter As Double) As PointLatLng
            Dim zone As Short = CShort(Foundation.Cartographics.Cartographics.GetUTMZone(Position.Lng))
            Return ShiftLatLngPosition(Position, DeltaEastingInMeter, DeltaNortingInMeter, GeoDatum.WGS84, zone)
        End Function

        ''' <summary>
        ''' Projects to the UTM plane, adds the metre offsets to x (easting) and y (northing), then
        ''' projects back. For example, (100, 0) moves the point 100 m east at constant northing
        ''' within that zone's grid.
        ''' </summary>
        Public Shared Function ShiftLatLngPosition(Position As PointLatLng, DeltaEastingInMeter As Double, DeltaNortingInMeter As Double, Datum As GeoDatum, Zone As Short) As PointLatLng
            Dim ptpo As New PlanePoint(Position.Lat, Position.Lng, Datum, Zone)
            ptpo.x += DeltaEastingInMeter
            ptpo.y += DeltaNortingInMeter
            Dim gp = ptpo.GetGeodeticPoint(Datum)
            Return New PointLatLng(gp.Lat, gp.Lon)
        End Function

#Region "UTM Grid"

        ''' <summary>
        ''' Rebuilds the grid immediately so the overlay matches the new value.
        ''' </summary>
        Public Property UTMGridVisisble As Boolean
            Get
                Return _UTMGridVisisble
            End Get
            Set(value As Boolean)
                _UTMGridVisisble = value
                RefreshUTMGrid()
            End Set
        End Property

#End Region

#Region "Ruler"

        ''' <summary>
        ''' Rebuilds immediately. When False, RefreshRuler empties and hides the overlay.
        ''' </summary>
        Public Property RulerVisible As Boolean
            Get
                Return _RulerVisible
            End Get
            Set(value As Boolean)
                _RulerVisible = value
                RefreshRuler()
            End Set
        End Property
#End Region

#Region "Watermark"

        Public Property WatermarkVisible As Boolean
            Get
                Return _WatermarkVisisble
            End Get
            Set(value As Boolean)
                _WatermarkVisisble = value
                RefreshWaterMark()
            End Set
        End Property

        Public Property WatermarkText As String
            Get
                Return _WatermarkText
            End Get
            Set(value As String)
                _WatermarkText = value
                RefreshWaterMark()
            End Set
        End Property

        Public Property WatermarkLogo As Bitmap
            Get
                Return _WatermarkLogo
            End Get
            Set(value As Bitmap)
                _WatermarkLogo = value
                RefreshWaterMark()
            End Set
        End Property

        Public Property WatermarkVSNFD As Boolean
            Get
                Return _WatermarkVSNFD
            End Get
            Set(value As Boolean)
                _WatermarkVSNFD = value
                RefreshWaterMark()
            End Set
        End Property

        ''' <summary>
        ''' Re-registers the overlay if it was removed. When the watermark is hidden, only the
        ''' visibility changes and the old markers are kept. When it is shown, every marker is
        ''' rebuilt.
        ''' </summary>
        Public Sub RefreshWaterMark()
            If Not Overlays.Contains(WatermarkOverlay) Then Overlays.Add(WatermarkOverlay)
            WatermarkOverlay.IsVisibile = _WatermarkVisisble
            If _WatermarkVisisble Then
                WatermarkOverlay.IsVisibile = True

                Dim Note As String = WatermarkText

                WatermarkOverlay.Clear()

                WatermarkOverlay.Markers.Clear()
                WatermarkOverlay.Markers.Clear()

                Dim m As GMapMarker = Nothing
                Dim c As Bitmap = Nothing

                ' Without a logo, the built-in 16 px logo and a text of product name, version and
                ' creation date are used, and WatermarkText is ignored. With a logo, WatermarkText
                ' is used, or a fixed text when WatermarkText is empty.
                If WatermarkLogo Is Nothing Then
                    'Elribex Logo und Standard Text
                    c = Foundation.Controls.Bitmaps.ElribexLogo.GetDesignedBMP_ElribexLogo(16)
                    Note = Application.ProductName & " " & Application.ProductVersion.ToString & ", Karte erstellt am " & Format(Now, "dd.MM.yyyy")
                Else
                    c = _WatermarkLogo
                    If WatermarkText = "" Then
                        Note = "(c) MidaTo GS II 2, Karte erstellt am " & Format(Now, "dd.MM.yyyy") & " mit " & Application.ProductName & " " & Application.ProductVersion.ToString
                    Else
                        Note = WatermarkText
                    End If
                End If

                ' Starts at the bottom-right client pixel. The marker is moved one pixel further
                ' out after being added.
                Dim lc As PointLatLng = FromLocalToLatLng(DisplayRectangle.Width, DisplayRectangle.Height)
                m = New Markers.GMarkerGoogle(lc, c)
                m.ToolTip = New GMapRoundedToolTip(m)
                m.ToolTip.Font = New Font(Font.FontFamily.Name, 8.25, FontStyle.Regular)
                m.ToolTipMode = MarkerTooltipMode.Always
                m.ToolTipText = Note

                Dim size As New SizeF
                ' A throw-away 1×1 bitmap gives a Graphics object for measuring the tooltip text
                ' without drawing.
                Using stringMeasureImage As Graphics = Graphics.FromImage(New Bitmap(1, 1))
                    size = stringMeasureImage.MeasureString(m.ToolTipText, m.ToolTip.Font)
                End Using

                Dim bmp_width As Integer = 32
                ' Shifts tooltip and marker so the text block ends left of the corner. For
                ' example, with text measuring 300×14 and a TextPadding width of 10, the tooltip
                ' offset is (327, -5) and the marker offset is (-326, -20).
                m.ToolTip.Offset = New Point(CInt(size.Width - m.ToolTip.TextPadding.Width / 2) + bmp_width, CInt(-size.Height / 3))
                m.Offset = New Point(CInt(-size.Width - m.ToolTip.TextPadding.Width - 48) + bmp_width, CInt(-size.Height / 2 - 13))
                m.ToolTip.Fill = Brushes.Transparent
                m.ToolTip.Foreground = Brushes.DarkBlue
                m.ToolTip.Stroke = Pens.Transparent

                WatermarkOverlay.Markers.Add(m)

                ' Moving the position after adding requires UpdateMarkerLocalPosition, so the
                ' pixel location is recomputed for the new lat/lng.
                m.Position = FromLocalToLatLng(DisplayRectangle.Width + 1, DisplayRectangle.Height + 1)

                UpdateMarkerLocalPosition(m)

                ' The optional second marker sits on the bottom edge 70 px left of centre with
                ' fixed bold dark red text. Its vertical offset reuses the height measured for the
                ' first text.
                If _WatermarkVSNFD Then
                    Dim wm As PointLatLng = FromLocalToLatLng(DisplayRectangle.Width \ 2 - 70, DisplayRectangle.Height)
                    Dim bmpvsnfd = My.Resources.adler20
                    m = New Markers.GMarkerGoogle(wm, bmpvsnfd)
                    m.ToolTip = New GMapRoundedToolTip(m)
                    m.ToolTip.Font = New Font(Font.FontFamily.Name, 8.25, FontStyle.Bold)
                    m.ToolTipMode = MarkerTooltipMode.Always
                    m.ToolTipText = "VS-NfD"
                    bmp_width = 10
                    m.ToolTip.Offset = New Point(bmp_width, CInt(-size.Height / 3 + 1))
                    m.ToolTip.Fill = Brushes.Transparent
                    m.ToolTip.Foreground = Brushes.DarkRed
                    m.ToolTip.Stroke = Pens.Transparent

                    WatermarkOverlay.Markers.Add(m)
                    UpdateMarkerLocalPosition(m)
                End If

                ' Invalidate plus Update repaints synchronously, so the new markers show without
                ' waiting for the next paint cycle.
                ResizeRedraw = True
                Me.Invalidate(True)
                Me.Update()
            End If
        End Sub
#End Region

#Region "RefreshRuler"
        ''' <summary>
        ''' Rebuilds a right-angle scale bar anchored 30 px from the top-left corner. When the view
        ''' is wider than 20 km, the overlay is hidden.
        ''' </summary>
        Public Sub RefreshRuler()
            If Not Overlays.Contains(RulerOverlay) Then Overlays.Add(RulerOverlay)

            RulerOverlay.Routes.Clear()
            RulerOverlay.Markers.Clear()

            RulerOverlay.IsVisibile = RulerVisible

            If RulerVisible Then
                Dim a As New PointLatLng()
                Dim a1 As New PointLatLng()
                Dim a2 As New PointLatLng()
                Dim a3 As New PointLatLng()
                Dim b As New PointLatLng()
                Dim b1 As New PointLatLng()
                Dim b2 As New PointLatLng()
                Dim b3 As New PointLatLng()
                Dim l As Single = 150
                ' The anchor lat/lng also picks the UTM zone used to measure the view width.
                a = FromLocalToLatLng(30, 30)
                Dim rz = GetMapMeanSizeInMeter(CShort(Foundation.Cartographics.Cartographics.GetUTMZone(a.Lng)))
                Dim s = rz.Width
                ' A width of exactly 20000 m still passes and falls into the 2000 m case.
                If s > 20000 Then
                    RulerOverlay.IsVisibile = False
                    Exit Sub
                End If
                Dim Pmax As Integer = 5
                ' Cases are tested top-down, so the first threshold below the width wins. For
                ' example, a 3000 m wide view gives l = 500 m with 5 divisions. A width of 5 m or
                ' less, including the (0, 0) size from a failed projection, matches no case and
                ' keeps l = 150 m and Pmax = 5.
                Select Case s
                    Case Is > 10000
                        l = 2000
                        Pmax = 4
                    Case Is > 5000
                        l = 1000
                        Pmax = 5
                    Case Is > 2000
                        l = 500
                        Pmax = 5
                    Case Is > 1000
                        l = 200
                        Pmax = 4
                    Case Is > 500
                        l = 100
                        Pmax = 5
                    Case Is > 200
                        l = 50
                        Pmax = 5
                    Case Is > 100
                        l = 20
                        Pmax = 4
                    Case Is > 50
                        l = 10
                        Pmax = 5
                    Case Is > 20
                        l = 5
                        Pmax = 5
                    Case Is > 10
                        l = 2
                        Pmax = 4
                    Case Is > 5
                        l = 1
                        Pmax = 5
                End Select

                ' End-tick half length is 1/40 of the bar. For example, l = 500 gives vs = 12.5 m,
                ' so each end tick spans 25 m.
                Dim vs As Single = l / 40
                Dim lc As Color = System.Drawing.Color.Gray
                ' a1 ends the horizontal bar l metres east of the anchor. a3 ends the vertical bar
                ' l metres south. a2 is the anchor itself after a round trip through the
                ' projection.
                a1 = Me.ShiftLatLngPosition(a, l, 0)
                a2 = Me.ShiftLatLngPosition(a, 0, 0)
                a3 = Me.ShiftLatLngPosition(a, 0, -l)

                ' b and b1 straddle a1 north and south to form the end tick of the horizontal bar.
                ' b2 and b3 straddle a3 west and east for the vertical bar.
                b = Me.ShiftLatLngPosition(a1, 0, vs)
                b1 = Me.ShiftLatLngPosition(a1, 0, -vs)

                b2 = Me.ShiftLatLngPosition(a3, -vs, 0)
                b3 = Me.ShiftLatLngPosition(a3, vs, 0)

                Dim t As New GMapRoute("RulerLeftTick")
                t.Points.Add(b2)
                t.Points.Add(b3)
                t.IsHitTestVisible = False
                t.Stroke.Color = lc
                t.Stroke.Width = 2
                t.Stroke.EndCap = LineCap.NoAnchor
                t.Stroke.StartCap = LineCap.NoAnchor
                RulerOverlay.Routes.Add(t)
                ' The route is added after its points, so its pixel path must be recomputed
                ' explicitly.
                Me.UpdateRouteLocalPosition(t)

                t = New GMapRoute("RulerRightTick")
                t.Points.Add(b1)
                t.Points.Add(b)
                t.IsHitTestVisible = False
                t.Stroke.Color = lc
                t.Stroke.Width = 2
                t.Stroke.EndCap = LineCap.NoAnchor
                t.Stroke.StartCap = LineCap.NoAnchor
                RulerOverlay.Routes.Add(t)
                Me.UpdateRouteLocalPosition(t)

                t = New GMapRoute("Horizontales Lineal")
                t.Points.Add(a)
                t.Points.Add(a1)
                t.IsHitTestVisible = False
                t.Stroke.Color = lc
                t.Stroke.Width = 2
                t.Stroke.Brush = New SolidBrush(lc)
                t.Stroke.DashStyle = DashStyle.Solid
                t.Stroke.EndCap = LineCap.Triangle
                t.Stroke.StartCap = LineCap.ArrowAnchor
                RulerOverlay.Routes.Add(t)
                Me.UpdateRouteLocalPosition(t)

                t = New GMapRoute("Vertikales Lineal")
                t.Points.Add(a3)
                t.Points.Add(a2)
                t.IsHitTestVisible = False
                t.Stroke.Color = lc
                t.Stroke.Width = 2
                t.Stroke.EndCap = LineCap.NoAnchor
                t.Stroke.StartCap = LineCap.NoAnchor
                RulerOverlay.Routes.Add(t)
                Me.UpdateRouteLocalPosition(t)
                Dim m As GMapMarker = Nothing


                ' Endlabels
                Dim lp As PointLatLng = a1
                ' The 1×1 bitmap leaves only the always-visible tooltip text as the label. Both
                ' end labels share it.
                Dim c As New Bitmap(1, 1)
                m = New Markers.GMarkerGoogle(lp, c)
                m.ToolTip = New GMapRoundedToolTip(m)
                m.ToolTip.Font = New Font(Font.FontFamily.Name, 8.25, FontStyle.Bold)
                m.ToolTip.Foreground = New SolidBrush(lc)
                m.ToolTipMode = MarkerTooltipMode.Always
                m.ToolTipText = l.ToString & " m"
                m.ToolTip.Fill = New SolidBrush(Color.Transparent)
                m.ToolTip.Stroke = New Pen(Color.Transparent)
                m.ToolTipPosition.Offset(0, 0)
                m.ToolTip.Offset = New Point(-30, 20)
                RulerOverlay.Markers.Add(m)
                Me.UpdateMarkerLocalPosition(m)

                lp = b3

                m = New Markers.GMarkerGoogle(lp, c)
                m.ToolTip = New GMapRoundedToolTip(m)
                m.ToolTip.Font = New Font(Font.FontFamily.Name, 8.25, FontStyle.Bold)
                m.ToolTip.Foreground = New SolidBrush(lc)
                m.ToolTipMode = MarkerTooltipMode.Always
                m.ToolTipText = l.ToString & " m"
                m.ToolTip.Fill = New SolidBrush(Color.Transparent)
                m.ToolTip.Stroke = New Pen(Color.Transparent)
                m.ToolTipPosition.Offset(0, 0)
                m.ToolTip.Offset = New Point(-30, 15)
                RulerOverlay.Markers.Add(m)
                Me.UpdateMarkerLocalPosition(m)

                ' Zwischenlabels
                For i As Double = l / Pmax To l - l / Pmax Step l / Pmax
                    Dim p As PointLatLng = Me.ShiftLatLngPosition(a, i, 0)
                    Dim p2 As PointLatLng = Me.ShiftLatLngPosition(p, 0, -vs / 10 * 8)
                    t = New GMapRoute("Tick" + i.ToString)
                    t.Points.Add(p)
                    t.Points.Add(p2)
                    RulerOverlay.Routes.Add(t)
                    Me.UpdateRouteLocalPosition(t)
                Next

                ' Same spacing along the vertical bar, measured southward from the anchor. Ticks
                ' extend east.
                For i As Double = l / Pmax To l - l / Pmax Step l / Pmax
                    Dim p As PointLatLng = Me.ShiftLatLngPosition(a, 0, -i)
                    Dim p2 As PointLatLng = Me.ShiftLatLngPosition(p, +vs / 10 * 8, 0)
                    t = New GMapRoute("Tick" + i.ToString)
                    t.Points.Add(p)
                    t.Points.Add(p2)
                    RulerOverlay.Routes.Add(t)
                    Me.UpdateRouteLocalPosition(t)
                Next
            End If
        End Sub

#End Region

#Region "RefreshUTMGrid"
        ''' <summary>
        ''' Rebuilds the grid from scratch. The zone comes from the longitude of the map centre.
        ''' Nothing is drawn when either viewport corner fails to project.
        ''' </summary>
        Public Sub RefreshUTMGrid()
            If Not Overlays.Contains(UTMGridOverlay) Then Overlays.Add(UTMGridOverlay)

            UTMGridOverlay.Routes.Clear()
            UTMGridOverlay.Markers.Clear()

            UTMGridOverlay.IsVisibile = UTMGridVisisble
            If Not UTMGridVisisble Then Exit Sub
            Dim t As Double() = Nothing
            Dim km As Double = 1000.0
            Dim addlables As Boolean = False
            Dim c As Int32 = -1
            Dim ux As Double = 0
            Dim lower_left As PlanePoint = Nothing
            Dim upper_right As PlanePoint = Nothing
            Dim uy As Double = 0
            Dim m As GMapMarker = Nothing

            Dim renderholder_rows As New List(Of Line)
            Dim renderholder_cols As New List(Of Line)

            Dim zone As Short = CShort(Foundation.Cartographics.Cartographics.GetUTMZone(Position.Lng))
            Dim load_center As New PlanePoint(zone, Position.Lat, Position.Lng)
            load_center.x = Math.Floor(load_center.x / km) * km
            load_center.y = Math.Floor(load_center.y / km) * km

            Dim UTMmin = GetMapLowerLeftInUTM(zone)
            Dim UTMmax = GetMapUpperRightInUTM(zone)
            If UTMmin Is Nothing OrElse UTMmax Is Nothing Then Exit Sub
            Dim lo As PlanePoint
            Dim hi As PlanePoint

            ' Zoom picks the spacings in metres: 12–13 gives 1 km without labels, 14–15 gives 1 km
            ' with labels, 16–18 adds 100 m, and above 18 adds 10 m. Below 12, t stays Nothing and
            ' no lines are drawn.
            Select Case Zoom
                Case 12 To 13
                    addlables = False
                    ReDim t(0)
                    t(0) = 1000
                Case 14 To 15
                    addlables = True
                    ReDim t(0)
                    t(0) = 1000
                Case 16 To 18
                    ReDim t(1)
                    t(0) = 1000
                    t(1) = 100
                    addlables = True
                Case Is > 18
                    ReDim t(2)
                    t(0) = 1000
                    t(1) = 100
                    t(2) = 10
                    addlables = True
                Case Else
                    addlables = False
            End Select


            ' Snaps the viewport outward to whole kilometres and adds a 2 km margin. For example,
            ' eastings from 352,340 to 357,120 give lo.x = 350,000 and hi.x = 360,000.
            lo = New PlanePoint(UTMmin)
            lo.x = Math.Floor(UTMmin.x / km) * km - 2 * km
            lo.y = Math.Floor(UTMmin.y / km) * km - 2 * km

            hi = New PlanePoint(UTMmin)
            hi.x = Math.Ceiling(UTMmax.x / km) * km + 2 * km
            hi.y = Math.Ceiling(UTMmax.y / km) * km + 2 * km


            If t IsNot Nothing Then
                ' MaskSign selects the walking direction (0 is a single line at lo). l = 0 builds
                ' lines of constant x from lo.y to hi.y; l = 1 builds lines of constant y from
                ' lo.x to hi.x. Each spacing in t is walked separately.
                For MaskSign As Int32 = -1 To 1
                    For l As Int32 = 0 To 1
                        For i As Int32 = 0 To UBound(t)
                            ux = t(i)
                            c = MaskSign
                            ' c is advanced before use, so the first offset is 2·MaskSign spacings
                            ' from lo.
                            Do
                                c += MaskSign
                                If l = 0 Then
                                    uy = lo.x + c * ux
                                    lower_left = New PlanePoint(zone, uy, lo.y)
                                    upper_right = New PlanePoint(zone, uy, hi.y)
                                    ' Only 1 km lines are stored, because label positions come
                                    ' solely from crossings of the kilometre grid.
                                    If ux = 1000 Then
                                        ' Add vertical line - collect only the 1KM lines for the labels
                                        renderholder_cols.Add(New Line(lower_left.x, lower_left.y, upper_right.x, upper_right.y))
                                    End If
                                End If

                                If l = 1 Then
                                    ' Add horizontal lines -  for all gridwidth
                                    lower_left = New PlanePoint(zone, lo.x, lo.y + c * ux)
                                    upper_right = New PlanePoint(zone, hi.x, lo.y + c * ux)
                                    If ux = 1000 Then
                                        renderholder_rows.Add(New Line(lower_left.x, lower_left.y, upper_right.x, upper_right.y))
                                    End If
                                End If

                                ' Both endpoints are converted to WGS84 lat/lng to form a
                                ' two-point route.
                                Dim hlll = lower_left.GetGeodeticPoint(GeoDatum.WGS84)
                                Dim hluu = upper_right.GetGeodeticPoint(GeoDatum.WGS84)
                                Dim LineWith As New List(Of PointLatLng)
                                LineWith.Add(New PointLatLng(hlll.Lat, hlll.Lon))
                                LineWith.Add(New PointLatLng(hluu.Lat, hluu.Lon))
                                Dim Grid As New GMapRoute(LineWith.ToArray, "")
                                ' The style follows the spacing: 1 km gets a gray 2 px pen, and
                                ' 100 m gets a light gray dashed pen. For 10 m the route's default
                                ' pen is left unchanged. Any other spacing gets a blue 4 px pen.
                                Select Case ux
                                    Case 100000
                                        Grid.Stroke = New Pen(New SolidBrush(Color.Blue))
                                        Grid.Stroke.Width = 4
                                    Case 10000
                                        Grid.Stroke = New Pen(New SolidBrush(Color.Cyan))
                                        Grid.Stroke.Width = 3
                                    Case 1000
                                        Grid.Stroke = New Pen(New SolidBrush(Color.Gray))
                                        Grid.Stroke.Width = 2
                                    Case 100
                                        Grid.Stroke = New Pen(New SolidBrush(Color.LightGray))
                                        Grid.Stroke.Width = 1
                                        Grid.Stroke.DashStyle = System.Drawing.Drawing2D.DashStyle.Custom
                                        Grid.Stroke.DashPattern = New Single() {3, 5, 3}

                                    Case 10
                                    Case Else
                                        Grid.Stroke = New Pen(New SolidBrush(Color.Blue))
                                        Grid.Stroke.Width = 4
                                End Select
                                If Not UTMGridOverlay.Routes.Contains(Grid) Then
                                    UTMGridOverlay.Routes.Add(Grid)
                                    UTMGridOverlay.Routes.First.Status = CType(1, RouteStatusCode)
                                End If

                                ' The walk for one spacing ends by jumping to nxtk. This happens
                                ' at once for MaskSign 0, and for ±1 once the lower_left
                                ' coordinate passes lo or hi in the walking direction.
                                Select Case MaskSign
                                    Case 0
                                        GoTo nxtk
                                    Case -1
                                        Select Case l
                                            Case 0
                                                If lower_left.x < lo.x Then GoTo nxtk
                                            Case 1
                                                If lower_left.y < lo.y Then GoTo nxtk
                                        End Select

                                    Case 1
                                        Select Case l
                                            Case 0
                                                If lower_left.x > hi.x Then GoTo nxtk
                                            Case 1
                                                If lower_left.y > hi.y Then GoTo nxtk
                                        End Select
                                End Select
                            Loop
nxtk:
                        Next
                    Next
                Next


                If addlables Then


                    ' One label for every pair of a kilometre column and a kilometre row. For
                    ' example, 12 columns and 10 rows place 120 markers.
                    For Each rc In renderholder_cols
                        For Each rr In renderholder_rows
                            Dim p = Line.GetCrossPointOfStraightlines(rc, rr)
                            Dim uf As New PlanePoint(zone, p.x, p.y)
                            Dim geop = uf.GetGeodeticPoint(GeoDatum.WGS84)
                            ' The label text is the UTMREF form of the crossing, built with
                            ' precision argument 3. The marker itself is placed at the WGS84
                            ' position of the same point.
                            Dim prec_labelpoint = CoordinateSystems.ProjectUTM2UTMREF(uf.x, uf.y, zone, GeoDatum.WGS84, 3, True)

                            Dim lp As New PointLatLng(geop.Lat, geop.Lon)
                            m = New Markers.GMarkerGoogle(lp, New Bitmap(1, 1))
                            m.ToolTip = New GMapRoundedToolTip(m)
                            m.ToolTip.Font = New Font(Font.FontFamily.Name, 8.25, FontStyle.Regular)
                            m.ToolTipMode = MarkerTooltipMode.Always
                            m.ToolTipText = prec_labelpoint
                            m.Offset = New Point(0, 0)
                            m.ToolTip.Fill = Brushes.Transparent
                            m.ToolTip.Foreground = Brushes.Black
                            m.ToolTip.Stroke = Pens.Transparent
                            Dim size As SizeF
                            ' The width of one digit is measured to shift the tooltip left, so the
                            ' text starts just left of the crossing.
                            Using stringMeasureImage As Graphics = Graphics.FromImage(New Bitmap(1, 1))
                                size = stringMeasureImage.MeasureString("3", m.ToolTip.Font)
                            End Using

                            m.ToolTip.Offset = New Point(CInt(-size.Width), CInt(-size.Height / 3))

                            UTMGridOverlay.Markers.Add(m)
                            UpdateMarkerLocalPosition(m)
                        Next
                    Next

                End If

            End If

        End Sub
#End Region


        ''' <summary>
        ''' A new size changes which lat/lng the screen anchors map to, so all three overlays are
        ''' rebuilt.
        ''' </summary>
        Private Sub ccGMAPControl_Resize(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
            RefreshWaterMark()
            RefreshUTMGrid()
            RefreshRuler()
        End Sub


        Private Sub ccGMAPControl_Mousedown(sender As Object, e As EventArgs) Handles Me.MouseDown
            MouseDownOnMap = True
        End Sub

        ''' <summary>
        ''' The grid is rebuilt only here and on zoom or resize, not during drag, so it catches up
        ''' once the drag ends.
        ''' </summary>
        Private Sub ccGMAPControl_Mouseup(sender As Object, e As EventArgs) Handles Me.MouseUp
            MouseDownOnMap = False
            RefreshWaterMark()
            RefreshUTMGrid()
            RefreshRuler()
        End Sub

        ''' <summary>
        ''' Rebuilds all three overlays, because zoom changes the ruler length, the grid spacing and
        ''' the pixel anchors.
        ''' </summary>
        Private Sub ccGMAPControl_OnMapZoomChanged() Handles Me.OnMapZoomChanged
            If Not DoNotHandleZoomEvent Then
                RefreshWaterMark()
                RefreshUTMGrid()
                RefreshRuler()
            End If

        End Sub

        Private Sub ccGMAPControl_Load(sender As Object, e As EventArgs) Handles Me.Load

        End Sub
    End Class
End Namespace
