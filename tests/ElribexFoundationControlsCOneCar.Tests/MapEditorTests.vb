Imports System.Drawing
Imports System.Windows.Forms
Imports Elribex.Foundation.Controls.COne.Cartographics
Imports Elribex.Foundation.Controls.COne.Cartographics.ccGMAP
Imports Elribex.Foundation.Controls.COne.Cartographics.Editors
Imports Elribex.Foundation.Drawing
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports Xunit

''' <summary>
''' The companions of PointListEdit: the area digitizer and the label editor of the map's context menu.
''' </summary>
<Collection("Forms")>
Public Class MapEditorTests

    Public Sub New()
        ThrowHandlerExceptions()
    End Sub

    ''' <summary>
    ''' Converts a geographic point to pixel coordinates of the map control at its current zoom and
    ''' position; the GPoint's Long coordinates are rounded to Integer by CInt, so the result is the
    ''' nearest pixel.
    ''' </summary>
    Private Shared Function Local(Map As GMapControl, P As PointLatLng) As Point
        Dim L As GPoint = Map.FromLatLngToLocal(P)
        Return New Point(CInt(L.X), CInt(L.Y))
    End Function

    ''' <summary>
    ''' Builds a MouseEventArgs with a wheel delta of 0 and hands it to Raise with the name of the
    ''' control's On... method; Clicks defaults to 1, and the double-click calls pass 2.
    ''' </summary>
    Private Shared Sub Mouse(Map As Control, Method As String, Button As MouseButtons, At As Point, Optional Clicks As Integer = 1)
        Raise(Map, Method, New MouseEventArgs(Button, Clicks, At.X, At.Y, 0))
    End Sub

    ''' <summary>
    ''' The corners form a triangle, and the test expects 3 corners to become 4 and the shown area
    ''' text to change.
    ''' </summary>
    <Fact>
    Public Sub AreaDigitizerAddsACornerOnAnEdgeAndDragsAnother()
        Dim Corners As New List(Of PointLatLng) From {New PointLatLng(51.249, 6.58), New PointLatLng(51.245, 6.5802), New PointLatLng(51.2481, 6.59)}
        Using D As New AreaDigitizer("Feld", Corners, DigitizerMode.Area)
            D.Show()
            Pump()
            ' Captured right after the first pump, so the comparison at the end is against the
            ' triangle's area before both the added corner and the drag.
            Dim Before As String = D.ribtxtArea.Text
            ' A double click in the middle of the first edge adds a corner there.
            Dim Middle As New PointLatLng((Corners(0).Lat + Corners(1).Lat) / 2, (Corners(0).Lng + Corners(1).Lng) / 2)
            ' The midpoint is the mean of corners 0 and 1: ((51.249 + 51.245) / 2, (6.58 + 6.5802)
            ' / 2) = (51.247, 6.5801).
            Mouse(D.gmapMAP, "OnMouseDoubleClick", MouseButtons.Left, Local(D.gmapMAP, Middle), 2)
            Assert.Equal(4, D.GetArea("Feld").Count)
            ' Dragging the first corner 40 px to the east.
            ' A little above the corner: the pin of its marker stands on the point.
            Dim P0 As Point = Local(D.gmapMAP, Corners(0))
            P0.Offset(0, -5)
            ' The buttonless move comes first, so the pointer already rests over the corner's
            ' marker when the button goes down; down, move and up then form a drag of 40 px east
            ' at the same height.
            Mouse(D.gmapMAP, "OnMouseMove", MouseButtons.None, P0)
            Mouse(D.gmapMAP, "OnMouseDown", MouseButtons.Left, P0)
            Mouse(D.gmapMAP, "OnMouseMove", MouseButtons.Left, New Point(P0.X + 40, P0.Y))
            Mouse(D.gmapMAP, "OnMouseUp", MouseButtons.Left, New Point(P0.X + 40, P0.Y))
            ' Show brings up the ribbon's accept button so that Click can press it; the dialog
            ' result must then be OK.
            Click(Show(D, D.C1Ribbon1, D.ribbutAccept))
            Assert.Equal(DialogResult.OK, D.DialogResult)
            Dim Area As List(Of PointLatLng) = D.GetArea("Feld")
            Assert.Equal(4, Area.Count)
            ' Only corner 0 starts at latitude 51.249. Corner 2 also lies east of 6.5801, but its
            ' latitude 51.2481 is 0.0009 off, so it cannot match. A horizontal drag should keep
            ' the latitude within 0.0002 and push the longitude past 6.5801.
            Assert.True(Area.Any(Function(p) p.Lng > 6.5801 AndAlso Math.Abs(p.Lat - 51.249) < 0.0002), "the dragged corner moved east")
            Assert.NotEqual(Before, D.ribtxtArea.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Answers the next box: "Yes" to a question, "OK" to a notice.
    ''' </summary>
    Private Shared Sub AnswerYes(Owner As Form)
        ' The handler clicks the first Button among all of the other form's controls whose text is
        ' "Yes" or "OK", and First throws if there is none. It must be registered before the
        ' action that opens the box.
        WhenOtherShown(Owner, Sub(F) All(F).OfType(Of Button).First(Function(b) b.Text = "Yes" OrElse b.Text = "OK").PerformClick())
    End Sub

    <Fact>
    Public Sub AreaDigitizerRightClickDeletesALinePointButNoSectorPoint()
        ' Three line points; deleting the middle one through the right click must leave 2.
        Dim Line As New List(Of PointLatLng) From {New PointLatLng(51.249, 6.58), New PointLatLng(51.247, 6.583), New PointLatLng(51.249, 6.586)}
        Using D As New AreaDigitizer("Strecke", Line, DigitizerMode.Line)
            D.Show()
            Pump()
            Dim P1 As Point = Local(D.gmapMAP, Line(1))
            P1.Offset(0, -5)
            ' Registered before the right click, because the confirmation box appears during that
            ' click.
            AnswerYes(D)
            Mouse(D.gmapMAP, "OnMouseClick", MouseButtons.Right, P1)
            Assert.Equal(2, D.GetArea("Strecke").Count)
        End Using
        ' Position, direction, right and left bound: the sector needs all four.
        Dim Sector As New List(Of PointLatLng) From {New PointLatLng(51.249, 6.58), New PointLatLng(51.251, 6.58), New PointLatLng(51.2505, 6.583), New PointLatLng(51.2505, 6.577)}
        ' Index 2 is a bound of the sector. Even with the question answered "Yes", the count must
        ' stay at 4.
        Using D As New AreaDigitizer("Sektor", Sector, DigitizerMode.SectorAroundDirection)
            D.Show()
            Pump()
            Dim P2 As Point = Local(D.gmapMAP, Sector(2))
            P2.Offset(0, -5)
            AnswerYes(D)
            Mouse(D.gmapMAP, "OnMouseClick", MouseButtons.Right, P2)
            Assert.Equal(4, D.GetArea("Sektor").Count)
        End Using
    End Sub

    <Fact>
    Public Sub AreaDigitizerShowsAPositiveAreaAndTakesOnlyAValidGridReference()
        ' The corners run counter-clockwise.
        Dim Corners As New List(Of PointLatLng) From {New PointLatLng(51.249, 6.58), New PointLatLng(51.245, 6.5802), New PointLatLng(51.2481, 6.59)}
        Using D As New AreaDigitizer("Feld", Corners, DigitizerMode.Area)
            D.Show()
            Pump()
            ' The corners' orientation must not make the shown area negative: the text may not
            ' begin with a minus sign.
            Assert.False(D.ribtxtArea.Text.StartsWith("-"), D.ribtxtArea.Text)
            ' Pressing and releasing "new area" leaves the editing buttons usable.
            D.ribtogNewArea.Pressed = True
            D.ribtogNewArea.Pressed = False
            ' Over the first corner, then a refresh (the scale switch) before the grid reference is typed.
            Dim P0 As Point = Local(D.gmapMAP, Corners(0))
            P0.Offset(0, -5)
            Mouse(D.gmapMAP, "OnMouseMove", MouseButtons.None, P0)
            ' Checking the scale box refreshes the map. The reset button must still be enabled
            ' after that refresh, following the toggle of "new area".
            D.ribchkShowScale.Checked = True
            Assert.True(D.ribbutAreaReset.Enabled)
            ' Read while the pointer rests over corner 0, so this is that corner's grid reference.
            Dim Ref As String = D.ribtxtUTMMessage1.Text
            ' Show returns the host of the ribbon text item, and its single TextBox child is the
            ' box the Enter key goes to; Single throws if there are none or several.
            Dim Box As TextBox = Show(D, D.C1Ribbon1, D.ribtxtUTMMessage1).Controls.OfType(Of TextBox).Single
            ' "32U" alone is zone and band only, not a full reference, so Enter must leave corner
            ' 0 where it was.
            Box.Text = "32U"
            Raise(Box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(Corners(0), D.GetArea("Feld")(0))
            ' 100 m further east: the easting is the five digits after zone, band and square.
            Box.Text = Ref.Substring(0, 5) & (CInt(Ref.Substring(5, 5)) + 100).ToString("00000") & Ref.Substring(10)
            Raise(Box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Dim Moved As PointLatLng = D.GetArea("Feld")(0)
            ' At latitude ≈ 51.25° a degree of longitude is about 111,320 m × cos 51.25° ≈ 69,700
            ' m, so 100 m is about 0.00144°, inside 0.001–0.002. The latitude may drift by 0.0002°
            ' (about 22 m).
            Assert.InRange(Moved.Lng, Corners(0).Lng + 0.001, Corners(0).Lng + 0.002)
            Assert.InRange(Moved.Lat, Corners(0).Lat - 0.0002, Corners(0).Lat + 0.0002)
        End Using
    End Sub

    <Fact>
    Public Sub TheMapsContextMenuAddsALabelAndOpensTheLabelEditor()
        ' Uses the same three-point sample list as PointListEditTests.
        Using F As New PointListEdit(PointListEditTests.SampleList())
            F.Show()
            Pump()
            Dim Map As ccGMAPControl = F.gmapOSMTileMap
            ' Right click on the free map, "temporäres Label hinzufügen".
            Mouse(Map, "OnMouseClick", MouseButtons.Right, New Point(250, 200))
            ' AllItems flattens submenus, so "AddLabel" is found at any depth; Single throws if it
            ' is missing or doubled.
            Dim Items = AllItems(Map.ContextMenuStrip.Items)
            Items.Single(Function(i) i.Name = "AddLabel").PerformClick()
            ' Closing, refreshing and pumping lets the new label be painted and get its marker
            ' before the label book "#Temp" and the overlay "##Temp" are searched.
            Map.ContextMenuStrip.Close()
            Map.Refresh()
            Pump()
            Dim Label As Elribex.Foundation.Cartographics.MapLabeling.MapLabel = Map.Labeling.LabelBook("#Temp").Labels.Values.Single
            Assert.True(Label.IsTemporary)
            ' Over the label's marker, right click, "Label editieren": the editor changes the text.
            Dim Marker As GMapMarker = Map.Overlays.Single(Function(o) o.Id = "##Temp").Markers.First
            Dim At As Point = Local(Map, Marker.Position)
            ' Hovering sets SelectedLabel; the right click that follows opens the menu for that
            ' label, so "EditLabel" is enabled.
            Mouse(Map, "OnMouseMove", MouseButtons.None, At)
            Assert.Same(Label, Map.SelectedLabel)
            Mouse(Map, "OnMouseClick", MouseButtons.Right, At)
            Dim Edit As ToolStripItem = AllItems(Map.ContextMenuStrip.Items).Single(Function(i) i.Name = "EditLabel")
            Assert.True(Edit.Enabled)
            ' Registered before PerformClick, because the editor is shown during that click; the
            ' handler types the new text and closes the editor.
            WhenShown(Of MapLabelEditor)(Sub(E)
                                             ControlOf(E, E.inptxtTextInBox).Text = "Brunnen"
                                             E.Close()
                                         End Sub)
            Edit.PerformClick()
            Assert.Equal("Brunnen", Map.Labeling.LabelBook("#Temp").Labels.Values.Single.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheLabelEditorKeepsTheDashStyleOfTheBoxFrame()
        Dim Label As New Elribex.Foundation.Cartographics.MapLabeling.MapLabel("Brunnen")
        ' A 2 px navy pen with a dash style; assigning the label to the editor must not reset that
        ' style.
        Label.Style.Box.OutlinePen = New Pen(Color.Navy, 2) With {.DashStyle = Drawing2D.DashStyle.Dash}
        Using E As New MapLabelEditor(False)
            E.Label = Label
            Assert.Equal(Drawing2D.DashStyle.Dash, E.Label.Style.Box.OutlinePen.DashStyle)
        End Using
    End Sub

    <Fact>
    Public Sub TheLabelEditorPutsTheTextPanelBackAfterTheTabView()
        Using E As New MapLabelEditor(False)
            E.Show()
            Pump()
            ' A double click on the symbol panel switches to the tab view, a second one back.
            Raise(E.inppanSymbol, "OnDoubleClick", EventArgs.Empty)
            Raise(E.inppanSymbol, "OnDoubleClick", EventArgs.Empty)
            Assert.True(E.conMain.Visible)
            Assert.Same(E.panTextDesign, E.inppanBoxtext.Parent)
        End Using
    End Sub

    <Fact>
    Public Sub TheOSMSettingsShowSouthernAndWesternCoordinatesWithTheirSign()
        Using F As New OSMMapSettingsEditor(Nothing, New Elribex.Foundation.Cartographics.GeoReferencePoint)
            F.Show()
            Pump()
            Dim Map As ccGMAPControl = F.gmapOSMTileMap
            ' A southern and western position, so both coordinates are negative.
            Map.Position = New PointLatLng(-33.9, -118.2)
            Mouse(Map, "OnMouseMove", MouseButtons.None, Local(Map, Map.Position))
            ' Format uses the current culture, giving "-33.9" or "-33,9"; the leading minus is
            ' what the check adds.
            Assert.StartsWith(Format(-33.9, "0.0"), F.inptxtLatitude.Text.Trim())
            Assert.StartsWith(Format(-118.2, "0.0"), F.inptxtLongitude.Text.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub TheLabelMenuActsOnTheLabelsGroupOnly()
        Using F As New PointListEdit(PointListEditTests.SampleList())
            F.Show()
            Pump()
            Dim Map As ccGMAPControl = F.gmapOSMTileMap
            ' Overlap prevention starts on the global labeling; later the menu moves it to the
            ' label's group.
            Map.Labeling.NoOverlap = True
            ' A hidden label ahead of it in the group is never painted and has no marker.
            Map.Labeling.AddNewLabel("Brunnen", "A", Map.Position.Lng, Map.Position.Lat).Visible = False
            Dim Label As Elribex.Foundation.Cartographics.MapLabeling.MapLabel = Map.Labeling.AddNewLabel("Brunnen", "B", Map.Position.Lng, Map.Position.Lat)
            ' GetTempFileName creates an empty file, which the 8×8 PNG then overwrites; the file
            ' is deleted at the end of the test.
            Label.Style.Picture.Filename = IO.Path.GetTempFileName()
            Using B As New Bitmap(8, 8)
                B.Save(Label.Style.Picture.Filename, Imaging.ImageFormat.Png)
            End Using
            Map.Refresh()
            Pump()
            ' The overlay id is "#" followed by the group name. Its first marker must belong to
            ' label B, since the hidden A has none.
            Dim Marker As GMapMarker = Map.Overlays.Single(Function(o) o.Id = "#Brunnen").Markers.First
            Assert.Same(Label, Map.Labeling.FindLabelWithMarkerByPosition("Brunnen", Marker))
            ' The next paint builds the picture anew and lets go of the one before.
            Dim Picture As Bitmap = Label.Rendering.PictureBMP
            Map.Refresh()
            ' The next paint disposes the previous picture, and reading Width of a disposed Bitmap
            ' throws ArgumentException.
            Assert.Throws(Of ArgumentException)(Function() Picture.Width)
            ' An outlined box without fill is framed in the outline colour.
            Label.Style.DrawLineFromMarkerToBox = False
            Label.Style.Box.Fill = False
            Label.Style.Box.Outline = True
            Label.Style.Box.OutlinePen = New Pen(Color.Red, 4)
            ' For both shapes, the pixel at the top middle of the bounding box must carry the
            ' outline colour. For an ellipse this is the only point touching the top edge. For
            ' example, a box at (100, 50) with width 61 gives pixel (130, 50).
            For Each Shape As BoxShape In {BoxShape.Rectangle, BoxShape.Ellipse}
                Label.Style.Box.Shape = Shape
                Using B As New Bitmap(Map.Width, Map.Height), G As Graphics = Graphics.FromImage(B)
                    Map.Labeling.Paint(G, Map)
                    Dim Box As Rectangle = Label.Rendering.BoundingBox
                    Assert.Equal(Color.Red.ToArgb(), B.GetPixel(Box.X + Box.Width \ 2, Box.Y).ToArgb())
                End Using
            Next
            Dim At As Point = Local(Map, Map.Overlays.Single(Function(o) o.Id = "#Brunnen").Markers.First.Position)
            ' "in der Gruppe ... verhindern": the group's own pass replaces the global one.
            Mouse(Map, "OnMouseMove", MouseButtons.None, At)
            Mouse(Map, "OnMouseClick", MouseButtons.Right, At)
            ' Picks the second radio button of the dialog (ElementAt(1)) and confirms; it is
            ' registered before the menu click that opens the dialog.
            WhenOtherShown(F, Sub(D)
                                  All(D).OfType(Of RadioButton).ElementAt(1).Checked = True
                                  All(D).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                              End Sub)
            AllItems(Map.ContextMenuStrip.Items).Single(Function(i) i.Name = "noOverlap").PerformClick()
            Map.ContextMenuStrip.Close()
            Assert.True(Label.ParentMapLabels.NoOverlap)
            Assert.False(Map.Labeling.NoOverlap)
            ' Hiding the group's markers and labels leaves the point markers shown.
            Mouse(Map, "OnMouseMove", MouseButtons.None, New Point(5, 5))
            Mouse(Map, "OnMouseMove", MouseButtons.None, At)
            Mouse(Map, "OnMouseClick", MouseButtons.Right, At)
            AllItems(Map.ContextMenuStrip.Items).Single(Function(i) i.Name = "HideCurrentMarkerGroup").PerformClick()
            Map.ContextMenuStrip.Close()
            Assert.False(Label.Visible)
            ' The "Markers" overlay holds the point markers; all of them must stay visible while
            ' the label group is hidden.
            Assert.All(Map.Overlays.Single(Function(o) o.Id = "Markers").Markers, Sub(m) Assert.True(m.IsVisible))
            IO.File.Delete(Label.Style.Picture.Filename)
        End Using
    End Sub

    ''' <summary>
    ''' Depth-first: each item is added before its drop-down children, so submenus appear in place,
    ''' in menu order. Items that are not ToolStripMenuItem, such as separators, are added but not
    ''' descended into. An empty collection gives an empty list.
    ''' </summary>
    Private Shared Function AllItems(Items As ToolStripItemCollection) As List(Of ToolStripItem)
        Dim Result As New List(Of ToolStripItem)
        For Each I As ToolStripItem In Items
            Result.Add(I)
            Dim M As ToolStripMenuItem = TryCast(I, ToolStripMenuItem)
            If M IsNot Nothing Then Result.AddRange(AllItems(M.DropDownItems))
        Next
        Return Result
    End Function

End Class
