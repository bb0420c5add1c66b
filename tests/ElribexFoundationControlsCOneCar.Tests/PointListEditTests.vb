Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports C1.Win.C1InputPanel
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Controls.COne.Cartographics
Imports Elribex.Foundation.Controls.COne.Cartographics.Editors
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports Xunit

''' <summary>
''' PointListEdit driven through its own ribbon, input panel, table and map.
''' </summary>
<Collection("Forms")>
Public Class PointListEditTests
    Implements IDisposable

    ''' <summary>
    ''' A separate folder for each test instance: the GUID in "N" format makes the name unique. The
    ''' constructor creates the folder and Dispose removes it with all its files.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "plt" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The form opened by the current test. Tests that replace it dispose the old form themselves,
    ''' so Dispose only handles the last one.
    ''' </summary>
    Private E As PointListEdit

    Public Sub New()
        ThrowHandlerExceptions()
        Directory.CreateDirectory(Folder)
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test; the IsDisposed check avoids disposing a form twice.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If E IsNot Nothing AndAlso Not E.IsDisposed Then E.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Three points round an origin at 6.08° E, 50.78° N; B1 and B2 form group "B".
    ''' </summary>
    Friend Shared Function SampleList() As NamedCalculationPointList
        ' A new list on every call, so tests may change it freely. The origin Location takes
        ' longitude first and latitude second, as the georeference test reads Point.x as
        ' longitude.
        Dim L As New NamedCalculationPointList With {.Name = "Probe", .Comment = "drei Punkte"}
        L.GeoReferenceOf000WGS84.GeoReferenceGEOWGS84 = New Location(6.08, 50.78, 0, 32, GeoProjection.GEO, GeoDatum.WGS84)
        L.PointList.Add(New CalculationPoint(10, 20, 1.5) With {.Name = "A1"})
        L.PointList.Add(New CalculationPoint(-30, 40, 2) With {.Name = "B1", .Groupname = "B"})
        L.PointList.Add(New CalculationPoint(50, -10, 3) With {.Name = "B2", .Groupname = "B"})
        Return L
    End Function

    ''' <summary>
    ''' Stores the form in E so that Dispose cleans it up; the pump lets the first layout and
    ''' painting run before any assertion.
    ''' </summary>
    Private Function Open() As PointListEdit
        E = New PointListEdit(SampleList())
        E.Show()
        Pump()
        Return E
    End Function

    Private Sub ClickItem(Item As Object)
        Click(Show(E, E.C1Ribbon1, Item))
    End Sub

    ''' <summary>
    ''' First throws InvalidOperationException if no panel item has that name.
    ''' </summary>
    Private Function PanelItem(Name As String) As InputComponent
        Return E.inppanPointList.Items.Cast(Of InputComponent).First(Function(i) i.Name = Name)
    End Function

    ''' <summary>
    ''' ControlOf can yield Nothing, and the explicit throw names the missing item in the failure.
    ''' </summary>
    Private Function PanelControl(Name As String) As Control
        Dim C As Control = ControlOf(E, PanelItem(Name))
        If C Is Nothing Then Throw New InvalidOperationException("no control shows " & Name)
        Return C
    End Function

    ''' <summary>
    ''' FirstOrDefault returns Nothing for an absent overlay, which lets tests assert that an
    ''' overlay was removed.
    ''' </summary>
    Private Function Overlay(Id As String) As GMapOverlay
        Return E.gmapOSMTileMap.Overlays.FirstOrDefault(Function(o) o.Id = Id)
    End Function

    Private Function Names() As String()
        Return E.PointList.Select(Function(p) p.Name).ToArray
    End Function

    Private Function MapPoint(Lat As Double, Lng As Double) As Point
        Dim L As GPoint = E.gmapOSMTileMap.FromLatLngToLocal(New PointLatLng(Lat, Lng))
        Return New Point(CInt(L.X), CInt(L.Y))
    End Function

    ''' <summary>
    ''' Sends a double click with the given button; the measuring tests use left for the start and
    ''' right for the end.
    ''' </summary>
    Private Sub DoubleClickMap(Button As MouseButtons, At As Point)
        Raise(E.gmapOSMTileMap, "OnDoubleClick", New MouseEventArgs(Button, 2, At.X, At.Y, 0))
    End Sub

    ''' <summary>
    ''' One track named "Weg" with three points: (50.78, 6.08) with elevation 170, (50.781, 6.081)
    ''' and (50.782, 6.08).
    ''' </summary>
    Private Const GPX As String =
        "<?xml version=""1.0""?><gpx version=""1.1"" xmlns=""http://www.topografix.com/GPX/1/1""><trk><name>Weg</name><trkseg>" &
        "<trkpt lat=""50.78"" lon=""6.08""><ele>170</ele></trkpt><trkpt lat=""50.781"" lon=""6.081""/><trkpt lat=""50.782"" lon=""6.08""/>" &
        "</trkseg></trk></gpx>"

    <Fact>
    Public Sub OpensAndDrawsPanelTableChartAndMap()
        Open()
        Assert.Equal("Liste von Immissionsorten", E.Text)
        Assert.Equal("A1", PanelControl("inptxtName0").Text)
        ' The grid has two rows ahead of the points, so the three points occupy rows 2 to 4.
        Assert.Equal(2 + 3, E.grdPoints.Rows.Count)
        ' Row 4 is the third point; column 5 holds its name.
        Assert.Equal("B2", E.grdPoints(4, 5))
        Assert.Equal(3, E.chtLocation.ChartGroups(0).ChartData.SeriesList(0).X.Length)
        Assert.Equal(3, Overlay("Markers").Markers.Count)
        Assert.Equal(50.78, E.gmapOSMTileMap.Position.Lat, 3)
    End Sub

    <Fact>
    Public Sub ConfirmReturnsOkAndCancelOrCloseReturnCancel()
        ' Each entry selects a button from the form it is given, because each form only exists
        ' once the loop creates it.
        Dim Buttons As New Dictionary(Of Func(Of PointListEdit, Object), DialogResult) From {
            {Function(F) F.ribbutConfirm, DialogResult.OK},
            {Function(F) F.ribbutCancel, DialogResult.Cancel},
            {Function(F) F.ribbutClose, DialogResult.Cancel}}
        For Each Pair In Buttons
            Using Dialog As New PointListEdit(SampleList())
                ' Registered before ShowDialog, which blocks until the handler's click closes the
                ' dialog.
                WhenShown(Of PointListEdit)(Sub(F) Click(Show(F, F.C1Ribbon1, Pair.Key(F))))
                Assert.Equal(Pair.Value, Dialog.ShowDialog())
            End Using
        Next
    End Sub

    <Fact>
    Public Sub SavesAndLoadsAPointListFile()
        Open()
        Dim File As String = Path.Combine(Folder, "Liste.PointList")
        ' The file dialog's answer is queued before the click that opens the dialog.
        AnswerFileDialog(File)
        ClickItem(E.ribbutSaveList)
        Assert.True(IO.File.Exists(File))
        E.Dispose()

        ' The parameterless constructor starts with an empty list, so every loaded value below
        ' must come from the file.
        E = New PointListEdit()
        E.Show() : Pump()
        Assert.Empty(E.PointList)
        AnswerFileDialog(File)
        ClickItem(E.ribbutLoadList)
        Assert.Equal({"A1", "B1", "B2"}, Names())
        Assert.Equal("Probe", E.ListName)
        Assert.Equal(-30.0, E.PointList(1).x)
        Assert.Equal("B2", PanelControl("inptxtName2").Text)
    End Sub

    <Fact>
    Public Sub NameAndRemarkBoxesSetTheList()
        Open()
        ' Pumping lets the change handlers of both boxes write the values to the list.
        PanelControl("inptxtListName").Text = "Neu"
        PanelControl("inptxtRemark").Text = "Bemerkung"
        Pump()
        Assert.Equal("Neu", E.ListName)
        Assert.Equal("Bemerkung", E.ListComment)
        Assert.Equal("Neu", E.NamedPointlist.Name)
    End Sub

    <Fact>
    Public Sub GeoreferenceBoxesMoveTheOrigin()
        Open()
        ' Row 2, column 3 shows the first point's longitude. A1 lies 10 m east of the origin,
        ' about 0.00014° at 50.78°, so after the move it reads 7.5 to two decimals.
        Dim Before As String = CStr(E.grdPoints(2, 3))
        CType(PanelControl("numLongitudeName"), NumericUpDown).Value = 7.5D
        Pump()
        Assert.Equal(7.5, E.NamedPointlist.GeoReferenceOf000WGS84.GeoReferenceGEOWGS84.Point.x, 6)
        Assert.NotEqual(Before, CStr(E.grdPoints(2, 3)))
        Assert.Equal(7.5, CDbl(E.grdPoints(2, 3)), 2)
        CType(PanelControl("numCardinalDirection"), NumericUpDown).Value = 120D
        Pump()
        Assert.Equal(120.0, E.NamedPointlist.GeoReferenceOf000WGS84.CardinalDirection)
        ' A southern latitude is taken as well.
        CType(PanelControl("numLatitudeName"), NumericUpDown).Value = -33.9D
        Pump()
        Assert.Equal(-33.9, E.NamedPointlist.GeoReferenceOf000WGS84.GeoReferenceGEOWGS84.Point.y, 6)
    End Sub

    <Fact>
    Public Sub AddsEditsReordersAndDeletesPoints()
        Open()
        ' The appended point is named "P4", following the three existing points.
        ClickItem(E.ribbutNewPoint)
        Assert.Equal({"A1", "B1", "B2", "P4"}, Names())
        PanelControl("inptxtName0").Text = "Anfang"
        CType(PanelControl("inpnumX0"), NumericUpDown).Value = 15D
        Pump()
        Assert.Equal("Anfang", E.PointList(0).Name)
        Assert.Equal(15.0, E.PointList(0).x)
        ' Rows are shown by group: "" (Anfang, P4) then B (B1, B2).
        Click(PanelControl("inpbutDown0"))
        Assert.Equal({"B1", "Anfang", "B2", "P4"}, Names())
        Click(PanelControl("inpbutDel0"))
        Assert.Equal(3, E.PointList.Count)
        Assert.DoesNotContain("Anfang", Names())
    End Sub

    <Fact>
    Public Sub ShiftsAllPointsByTheDialogsDistances()
        Open()
        WhenShown(Of ShiftPointsDialog)(Sub(F)
                                            F.numDeltaX.Value = 5D
                                            F.numDeltaY.Value = -3D
                                            F.butOK.PerformClick()
                                        End Sub)
        ClickItem(E.ribbutShiftAllPoints)
        ' x: 10 + 5 = 15, -30 + 5 = -25, 50 + 5 = 55; y: 20 - 3 = 17, 40 - 3 = 37, -10 - 3 = -13.
        Assert.Equal({15.0, -25.0, 55.0}, E.PointList.Select(Function(p) p.x).ToArray)
        Assert.Equal({17.0, 37.0, -13.0}, E.PointList.Select(Function(p) p.y).ToArray)
    End Sub

    <Fact>
    Public Sub TableRowSelectsTheCurrentPoint()
        Open()
        ' Row 3 is the second point, B1 in group "B".
        E.grdPoints.Row = 3
        Pump()
        Assert.Equal("B1", E.ribtxtCurrentPointName.Text)
        Assert.Equal("B", E.ribtxtCurrentPointGruppe.Text)
    End Sub

    <Fact>
    Public Sub ChartViewZoomShiftAndReset()
        Open()
        Dim Axis = E.chtLocation.ChartArea.AxisX
        Dim Width As Double = Axis.Max - Axis.Min
        E.ribtrcScale.Value = 9
        Assert.Equal(Width / 4, Axis.Max - Axis.Min, 3)
        ' A shift of -50 moves the whole visible x range below zero; the reset restores the
        ' original width.
        E.ribtrcShiftX.Value = -50
        Assert.True(Axis.Max < 0)
        ClickItem(E.ribbutResetScaling)
        Assert.Equal(Width, Axis.Max - Axis.Min, 3)
        ' SelectedIndex takes the View enum value, and the xz view labels the y axis as height.
        E.ribcmbView.SelectedIndex = PointListEdit.View.xz_Ebene
        Assert.Equal("z [m]", E.chtLocation.ChartArea.AxisY.Text)
        E.ribchkJoinPoints.Checked = True
        Assert.Equal(C1.Win.C1Chart.LinePatternEnum.Solid, E.chtLocation.ChartGroups(0).ChartData.SeriesList(0).LineStyle.Pattern)
    End Sub

    <Fact>
    Public Sub LoadsTheLastOSMMapAsChartBackground()
        Dim Osm As String = Path.Combine(Folder, "map.osm")
        ' Bounds around the origin and a closed way of three nodes, closed by repeating node 1,
        ' tagged as forest.
        File.WriteAllText(Osm, "<?xml version=""1.0""?><osm version=""0.6""><bounds minlat=""50.77"" minlon=""6.07"" maxlat=""50.79"" maxlon=""6.09""/>" &
                          "<node id=""1"" lat=""50.779"" lon=""6.079""/><node id=""2"" lat=""50.781"" lon=""6.079""/><node id=""3"" lat=""50.781"" lon=""6.081""/>" &
                          "<way id=""10""><nd ref=""1""/><nd ref=""2""/><nd ref=""3""/><nd ref=""1""/><tag k=""landuse"" v=""forest""/></way></osm>")
        Open()
        E.OSMFolder = Osm
        E.OSMBounds = New Elribex.Foundation.Cartographics.OSM.Elements.OSMBounds(6.07, 50.77, 6.09, 50.79)
        ClickItem(E.ribbutLoadMap)
        Assert.NotNull(E.OSMMap)
        Assert.NotNull(E.chtLocation.BackgroundImage)
        ClickItem(E.ribtogBackgroundMap)
        Assert.Null(E.chtLocation.BackgroundImage)
    End Sub

    <Fact>
    Public Sub MapButtonOpensTheSettingsDialog()
        Open()
        Dim Shown As Boolean = False
        ' Closes whatever other form appears and records whether it was the map settings editor.
        WhenOtherShown(E, Sub(F)
                              Shown = TypeOf F Is OSMMapSettingsEditor
                              F.Close()
                          End Sub)
        ' The designer hides the button; the command behind it still works.
        E.ribbutMap.Visible = True
        ClickItem(E.ribbutMap)
        Assert.True(Shown)
    End Sub

    <Fact>
    Public Sub ToggleButtonsShowAndHidePanels()
        Open()
        ' The table panel starts collapsed.
        Assert.True(E.panTable.Collapsed)
        ' Table and graph are one toggle group: one replaces the other.
        ClickItem(E.ribtogTable)
        Assert.False(E.panTable.Collapsed)
        Assert.True(E.panGraphics.Collapsed)
        ClickItem(E.ribtogGraph)
        Assert.True(E.panTable.Collapsed)
        Assert.False(E.panGraphics.Collapsed)
        ' The input toggle is outside the table/graph group, and a click collapses the input
        ' panel.
        ClickItem(E.ribtogInput)
        Assert.True(E.panInput.Collapsed)
    End Sub

    <Fact>
    Public Sub ProviderScaleAndRefreshOfTheTileMap()
        Open()
        ' The provider choice is stored as an Integer in the settings. Switching back to
        ' OpenStreetMap afterwards leaves the stored setting at that provider.
        E.ribcmbSelectMapProvider.SelectedIndex = MapProvider.BingMap
        Assert.Same(GMap.NET.MapProviders.BingMapProvider.Instance, E.gmapOSMTileMap.MapProvider)
        Assert.Equal(CInt(MapProvider.BingMap), Elribex.Foundation.Controls.COne.Cartographics.My.MySettings.Default.GMapProvider)
        E.ribcmbSelectMapProvider.SelectedIndex = MapProvider.OpenStreetMap
        E.ribchkShowScale.Checked = True
        Assert.True(E.gmapOSMTileMap.MapScaleInfoEnabled)
        E.gmapOSMTileMap.Position = New PointLatLng(48, 11)
        ' After panning away to (48, 11), the button must re-centre the map on the origin latitude
        ' 50.78.
        ClickItem(E.ributLocateGeoreferenceInOpenStreetmap)
        Assert.Equal(50.78, E.gmapOSMTileMap.Position.Lat, 3)
    End Sub

    <Fact>
    Public Sub MarkerNamesGroupLinesAndMarkerSwitch()
        Open()
        ' With tags on, the tooltips equal the point names in list order.
        ClickItem(E.ribtogMarkerTags)
        Assert.Equal({"A1", "B1", "B2"}, Overlay("Markers").Markers.Select(Function(m) m.ToolTipText).ToArray)
        E.ribchkLineJoinPointgroups.Checked = False
        ' Only group "B" has more than one point, so exactly one connecting route exists when the
        ' option is on.
        Assert.Empty(Overlay("Lines").Routes)
        E.ribchkLineJoinPointgroups.Checked = True
        Assert.Single(Overlay("Lines").Routes)
        ClickItem(E.ribtogMarkerVisible)
        ' Switching markers off removes the "Markers" overlay entirely, while the georeference
        ' marker stays.
        Assert.Null(Overlay("Markers"))
        Assert.Single(Overlay("GeoReference").Markers)
    End Sub

    <Fact>
    Public Sub MouseOverTheMapShowsItsCoordinates()
        Open()
        Dim At As Point = MapPoint(50.781, 6.082)
        Raise(E.gmapOSMTileMap, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, At.X, At.Y, 0))
        Assert.StartsWith(Format(50.781, "0.00"), E.ribtxtLatitude.Text)
        Assert.StartsWith(Format(6.082, "0.00"), E.ribtxtLongitude.Text)
        Assert.EndsWith(" m", E.ribtxtEasting.Text)
        ' UTM zone 32 covers 6°–12° E and band U covers 48°–56° N, which contains the origin.
        Assert.StartsWith("32U", E.ribtxtUTMMessage.Text)
    End Sub

    <Fact>
    Public Sub MarkerButtonShowsAPointAndDeleteRemovesTheMarker()
        Open()
        ' The button for point 0 shows it in the "Hitter" overlay, with its latitude to five
        ' decimals followed by " °". Deleting removes the marker but keeps the text.
        Click(PanelControl("butHitter0"))
        Dim Expected As Location = E.PointList(0).GetGeorefrencedPointInGEOWGS84
        Assert.Equal(Format(Expected.Point.y, "0.00000") & " °", E.ribtxtHitterLatitude.Text)
        Assert.Single(Overlay("Hitter").Markers)
        ClickItem(E.ribbutDeleteHitter)
        Assert.Empty(Overlay("Hitter").Markers)
        Assert.Equal(Format(Expected.Point.y, "0.00000") & " °", E.ribtxtHitterLatitude.Text)
    End Sub

    ''' <summary>
    ''' "O" is the label expected for east. Each row offsets the right double click from the origin
    ''' by 0.002°, about 222 m in latitude.
    ''' </summary>
    <Theory>
    <InlineData(0.0, 0.002, "O")>
    <InlineData(0.002, 0.0, "N")>
    <InlineData(-0.002, -0.002, "SW")>
    Public Sub DoubleClicksMeasureDistanceAndDirection(dLat As Double, dLng As Double, Cardinal As String)
        Open()
        ClickItem(E.ribtogMeasureShow)
        DoubleClickMap(MouseButtons.Left, MapPoint(50.78, 6.08))
        DoubleClickMap(MouseButtons.Right, MapPoint(50.78 + dLat, 6.08 + dLng))
        Assert.Equal(Cardinal, E.ribtxtMeasureResultCardinalDirection.Text)
        ' The expected distance is the length of the metre offset from the reference, allowing
        ' ±5%. For example, 0.002° of longitude at 50.78° ≈ 0.002 × 111,320 × 0.632 ≈ 141 m.
        Dim Expected As PointF = CalculationPoint.GetRelDistanceInMeterFromReference(6.08 + dLng, 50.78 + dLat, 6.08, 50.78, True)
        Dim Distance As Double = CDbl(E.ribtxtMeasureResultDistance.Text.Replace(" m", ""))
        Assert.InRange(Distance, 0.95 * Math.Sqrt(Expected.X ^ 2 + Expected.Y ^ 2), 1.05 * Math.Sqrt(Expected.X ^ 2 + Expected.Y ^ 2))
        Assert.Equal(2, Overlay("Measure").Markers.Count)
    End Sub

    <Fact>
    Public Sub MapToClipboardToFileAndBackAsPicture()
        Open()
        ' Clearing first means ContainsImage can only become true through the copy.
        Clipboard.Clear()
        ClickItem(E.ribbutTileToClipboard)
        Assert.True(Clipboard.ContainsImage)
        Dim File As String = Path.Combine(Folder, "karte.png")
        AnswerFileDialog(File)
        ClickItem(E.ribbutSaveTileMapToFile)
        ' Disposing the Bitmap releases its lock on the file before the same file is loaded again
        ' as a picture overlay.
        Using B As New Bitmap(File)
            Assert.Equal(E.gmapOSMTileMap.Width, B.Width)
        End Using
        AnswerFileDialog(File)
        ClickItem(E.ribbutLoadTileMapFromFile)
        Assert.Single(Overlay("Picture").Markers)
    End Sub

    <Fact>
    Public Sub TitleShowsTheListNameAtTheTopOrBottom()
        Open()
        Dim Title As GMapMarker = Overlay("Title").Markers.Single
        Assert.Equal("Probe", Title.ToolTipText)
        ' Local Y grows downward, so the title moved to the south must have a larger Y.
        Dim TopY As Long = E.gmapOSMTileMap.FromLatLngToLocal(Title.Position).Y
        E.ribchkMaptitleSouth.Checked = True
        Dim BottomY As Long = E.gmapOSMTileMap.FromLatLngToLocal(Overlay("Title").Markers.Single.Position).Y
        Assert.True(BottomY > TopY)
        E.ribchkShowTitle.Checked = False
        Assert.Null(Overlay("Title"))
    End Sub

    <Fact>
    Public Sub ShadingAndGreyScale()
        Open()
        E.ribchkOverlaysShader.Checked = True
        ' The shader starts at alpha 127; the track bar then sets alpha directly, to 200.
        Assert.Equal(127, CType(Overlay("Shader").Polygons.Single.Fill, SolidBrush).Color.A)
        E.ribtrcShader.Value = 200
        Assert.Equal(200, CType(Overlay("Shader").Polygons.Single.Fill, SolidBrush).Color.A)
        E.ribchkOSMTileMapGrey.Checked = True
        Assert.True(E.gmapOSMTileMap.GrayScaleMode)
    End Sub

    <Fact>
    Public Sub OverlaysSizesAndDeletesAPicture()
        Dim File As String = Path.Combine(Folder, "bild.png")
        Using B As New Bitmap(400, 200)
            B.Save(File, Imaging.ImageFormat.Png)
        End Using
        Open()
        AnswerFileDialog(File)
        ClickItem(E.ribbutOverlayAddPicture)
        Assert.Equal(File, E.ribtxtOverlayPicturesFilename.Text)
        ' Standard width 200, ratio kept.
        Assert.Equal(100D, E.ribnumOverlayPictureHeight.Value)
        E.ribnumOverlayPictureWidth.Value = 80
        Assert.Equal(40D, E.ribnumOverlayPictureHeight.Value)
        Assert.Equal(New Size(80, 40), Overlay("Picture").Markers.Single.Size)
        E.ribnumOverlayPictureRotation.Value = 90
        Assert.Equal(New Size(40, 80), Overlay("Picture").Markers.Single.Size)
        ClickItem(E.ribbutCurrentPictureDelete)
        Assert.Empty(Overlay("Picture").Markers)
    End Sub

    <Fact>
    Public Sub MarkerStyleOfTheCurrentPointAndApplyToAll()
        Open()
        ' Row 2 makes point 0 the current point.
        E.grdPoints.Row = 2
        Pump()
        ClickItem(E.ribbutCurrentPointOffsetUL)
        E.ribnumCurrentPointShift.Value = 30
        Dim Marker As CalculationpointMarker = E.PointList(0).Marker
        Assert.Equal(Elribex.Foundation.Drawing.Compass.NorthWest, Marker.BoxAdjustment)
        ' The offset button sets the box to NorthWest, and a shift of 30 moves the tooltip by
        ' (-30, -30) from the marker's offset.
        Assert.Equal(New Point(-30 + Marker.Offset.X, -30 + Marker.Offset.Y), Marker.ToolTipOffset)
        ClickItem(E.ribbutCurrentPointApplyAll)
        Assert.All(E.PointList, Sub(p) Assert.Equal(Elribex.Foundation.Drawing.Compass.NorthWest, p.Marker.BoxAdjustment))
    End Sub

    <Fact>
    Public Sub ImportsGPXFromClipboardAndFile()
        Open()
        Dim Routes As New List(Of CalculationRoute)
        ' Routes are collected in the order the event raises them.
        AddHandler E.NewGPXRoute, Sub(R) Routes.Add(R)
        Clipboard.SetText(GPX)
        ClickItem(E.ribbutImportGPX)
        Dim File As String = Path.Combine(Folder, "weg.gpx")
        ' The file copy has its name element removed, so its route is expected to be named "weg 2"
        ' instead of "Weg".
        IO.File.WriteAllText(File, GPX.Replace("<name>Weg</name>", ""))
        AnswerFileDialog(File)
        ClickItem(E.ribbutImportGPXFromFile)
        Assert.Equal({"Weg", "weg 2"}, Routes.Select(Function(r) r.Name).ToArray)
        Assert.Equal(CalculationLineType.GPXRoute, Routes(0).Waytype)
        Assert.Equal(3, Routes(0).Waypoints.Count)
        ' 0.001° north is about 111 m.
        Assert.InRange(Routes(0).Waypoints(2).y, 215.0, 230.0)
        Assert.Equal(170.0, Routes(0).Waypoints(0).LocalGroundHeight)
        ' Both imports draw a three-point route in the "Lines" overlay.
        Assert.Equal(2, Overlay("Lines").Routes.Where(Function(r) r.Points.Count = 3).Count())
    End Sub

    <Fact>
    Public Sub ExportsRoutesAndPointsAsHPGL()
        Open()
        ' A route is imported first, so the export contains a route as well as the points.
        Clipboard.SetText(GPX)
        ClickItem(E.ribbutImportGPX)
        Dim File As String = Path.Combine(Folder, "punkte.plt")
        AnswerFileDialog(File)
        ClickItem(E.ribbutExportHPGL)
        Dim Text As String = IO.File.ReadAllText(File)
        Assert.StartsWith("IN;SP1;PU0,0;PD", Text)
        ' A1 at (10 m, 20 m): its name 1.5 m up and right, 40 units per metre.
        Assert.Contains("PU460,860;LBA1" & ChrW(3), Text)
        Assert.EndsWith("PU;SP0;" & vbLf, Text)
    End Sub

    <Fact>
    Public Sub CtrlDoubleClickMovesTheCurrentPoint()
        Open()
        E.grdPoints.Row = 2
        Pump()
        ' The key event carries the Control modifier, and while it is held a left double click
        ' moves the current point (point 0) onto the clicked spot, here the origin.
        Raise(E.gmapOSMTileMap, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.ControlKey))
        DoubleClickMap(MouseButtons.Left, MapPoint(50.78, 6.08))
        Assert.InRange(E.PointList(0).x, -3.0, 3.0)
        Assert.InRange(E.PointList(0).y, -3.0, 3.0)
        Raise(E.gmapOSMTileMap, "OnKeyUp", New KeyEventArgs(Keys.ControlKey))
        ' With Control released, a double click 111 m north leaves the point in place and only
        ' sets the measuring reference.
        DoubleClickMap(MouseButtons.Left, MapPoint(50.781, 6.081))
        Assert.InRange(E.PointList(0).y, -3.0, 3.0)
        Assert.NotEqual("", E.ribtxtMeasureRefrenceLat.Text)
    End Sub

    ' ---- rules and error paths ----

    <Fact>
    Public Sub DeleteDoublingsKeepsTheFirstOfEqualPointsAndDeleteAllEmptiesTheList()
        Dim L As NamedCalculationPointList = SampleList()
        ' An exact duplicate of A1's coordinates; deleting doublings must keep the first one and
        ' drop this one.
        L.PointList.Add(New CalculationPoint(10, 20, 1.5) With {.Name = "A1 again"})
        E = New PointListEdit(L)
        E.Show() : Pump()
        ClickItem(E.ribbutDeleteDoublings)
        Assert.Equal({"A1", "B1", "B2"}, Names())
        ClickItem(E.ribbutDeletePoints)
        Assert.Empty(E.PointList)
        ' With the list empty, shifting is disabled.
        Assert.False(E.ribbutShiftAllPoints.Enabled)
    End Sub

    ''' <summary>
    ''' One row is not XML at all; the other is a track with a single point.
    ''' </summary>
    <Theory>
    <InlineData("kein xml")>
    <InlineData("<gpx><trk><trkseg><trkpt lat=""50.78"" lon=""6.08""/></trkseg></trk></gpx>")>
    Public Sub GPXWithoutAPathIsRefusedWithAMessage(Text As String)
        Open()
        Dim Raised As Boolean = False
        AddHandler E.NewGPXRoute, Sub(R) Raised = True
        Dim Message As Boolean = False
        WhenOtherShown(E, Sub(F)
                              Message = True
                              F.Close()
                          End Sub)
        ' The handler closes the message; neither the event nor a route named "Weg" may appear.
        Clipboard.SetText(Text)
        ClickItem(E.ribbutImportGPX)
        Assert.True(Message)
        Assert.False(Raised)
        Assert.Empty(Overlay("Lines").Routes.Where(Function(r) r.Name = "Weg"))
    End Sub

    <Fact>
    Public Sub AListOfAnotherProgramContextIsNotTaken()
        Open()
        Dim File As String = Path.Combine(Folder, "Fremd.PointList")
        AnswerFileDialog(File)
        ClickItem(E.ribbutSaveList)
        E.Dispose()
        ' The list saved by the first form is loaded into a form created with
        ' HandleOnlyFiletypeIndicator set to 7, which must refuse it with a message.
        E = New PointListEdit(New NamedCalculationPointList, HandleOnlyFiletypeIndicator:=7)
        E.Show() : Pump()
        Dim Picture As String = Path.Combine(Folder, "bild.png")
        Using B As New Bitmap(400, 200)
            B.Save(Picture, Imaging.ImageFormat.Png)
        End Using
        ' A picture is shown before the load, so the test can check that the refused file leaves
        ' it in place.
        AnswerFileDialog(Picture)
        ClickItem(E.ribbutOverlayAddPicture)
        Dim Message As Boolean = False
        WhenOtherShown(E, Sub(F)
                              Message = True
                              F.Close()
                          End Sub)
        AnswerFileDialog(File)
        ClickItem(E.ribbutLoadList)
        Assert.True(Message)
        Assert.Empty(E.PointList)
        ' The refused file's pictures don't replace the ones shown; a zoom step draws them again.
        E.gmapOSMTileMap.Zoom += 1
        Assert.Single(Overlay("Picture").Markers)
    End Sub

    <Fact>
    Public Sub WithoutACurrentPointTheMarkerStyleCannotBeChanged()
        Open()
        ' Right after opening, no point is current: apply-to-all is disabled, and the offset
        ' button changes no marker.
        Assert.False(E.ribbutCurrentPointApplyAll.Enabled)
        ClickItem(E.ribbutCurrentPointOffsetUL)
        Assert.All(E.PointList, Sub(p) Assert.NotEqual(Elribex.Foundation.Drawing.Compass.NorthWest, p.Marker.BoxAdjustment))
    End Sub

End Class

''' <summary>
''' Every class in the "Forms" collection runs one test at a time and never in parallel with other
''' collections, since the tests share forms, the clipboard and settings.
''' </summary>
<CollectionDefinition("Forms", DisableParallelization:=True)>
Public Class FormsCollection
End Class

<Collection("Forms")>
Public Class ReadmeExampleTests

    Public Sub New()
        ThrowHandlerExceptions()
    End Sub

    <Fact>
    Public Sub TheExampleOpensTheEditorAndReturnsTheConfirmedList()
        ' Registered before EditPoints, which shows the editor. The handler switches tags on,
        ' renames the first point and confirms.
        WhenShown(Of PointListEdit)(Sub(F)
                                        F.ribtogMarkerTags.Pressed = True
                                        F.PointList(0).Name = "IO 1a"
                                        Click(Show(F, F.C1Ribbon1, F.ribbutConfirm))
                                    End Sub)
        Dim Result As NamedCalculationPointList = ReadmeExample.EditPoints()
        ' The second name and the list name come from the list that EditPoints builds itself.
        Assert.Equal({"IO 1a", "IO 2"}, Result.PointList.Select(Function(p) p.Name).ToArray)
        Assert.Equal("Messorte", Result.Name)
    End Sub

End Class
