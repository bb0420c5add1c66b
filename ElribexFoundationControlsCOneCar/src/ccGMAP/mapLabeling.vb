' Lays out and draws text labels for a GMap.NET map control on a supplied Graphics. Labels are
' grouped into named books, and each book maps to an overlay whose Id is the book name prefixed
' with "#". Paint drives everything: it lets each label reapply its style, stores the Graphics and
' control in fields that the layout and drawing helpers read, and computes each label's pixel
' bounding box from its geographic point. It can then push labels apart before drawing picture,
' symbol, box path and text. Each drawn label also gets a transparent marker on its overlay, which
' FindLabelWithMarkerByPosition later uses to map a clicked marker back to its label.
Option Strict On
Option Explicit On

Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.MapLabeling
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Drawing.DrawLabel
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

Namespace ccGMAP
''' <summary>
''' Holds label books keyed by group name, plus the per-paint state (Graphics and map control) that
''' the layout and painting routines share. Paint must set that state before any helper that
''' measures or draws runs.
''' </summary>
Public Class MapLabeling
    ''' <summary>
    ''' Book containing LabelBooks adressable by OverlayName
    ''' </summary>
    ''' <remarks>
    ''' A LabelBook contains labels belonging to one Overlay
    ''' </remarks>
    Private _LabelBook As New Dictionary(Of String, MapLabels)
    Private _DummyMarkerBMPTransparent As Bitmap = Nothing
    Private _DummyMarkerBMPIndicator As Bitmap = Nothing
    ''' <summary>
    ''' Shared by all instances; used only to resolve the symbol font family by name, falling back
    ''' to a default.
    ''' </summary>
    Private Shared SharedFontFactory As New Elribex.Foundation.Basics.Fonts.FontFactory
    ''' <summary>
    ''' Set only by Paint. RefreshBoundingBoxOfLabel measures text with it, and PaintPicture and
    ''' PaintSymbol draw on it, so these helpers depend on Paint having run first.
    ''' </summary>
    Private G As Graphics = Nothing
    ''' <summary>
    ''' Also set by Paint; supplies the lat/lng-to-pixel conversion, the overlay list and the
    ''' hit-test flag.
    ''' </summary>
    Private MapControl As ccGMAPControl = Nothing

#Region "Properties"
    Private _NoOverlap As Boolean = False
    ''' <summary>
    ''' When True, Paint resolves overlaps across the labels of all groups together, and each
    ''' group's own NoOverlap is not consulted.
    ''' </summary>
    Public Property NoOverlap As Boolean
        Get
            Return _NoOverlap
        End Get
        Set(value As Boolean)
            _NoOverlap = value
        End Set
    End Property


    Public ReadOnly Property DummyMarkerBMPIndicator As Bitmap
        Get
            ' Built on first access and then reused: a 30x30 bitmap with a dark red ring of 20
            ' pixels diameter and pen width 3, centred by starting at (5,5).
            If _DummyMarkerBMPIndicator Is Nothing Then
                _DummyMarkerBMPIndicator = New Bitmap(30, 30)
                Dim G As Graphics = Graphics.FromImage(_DummyMarkerBMPIndicator)
                G.SmoothingMode = SmoothingMode.AntiAlias
                G.InterpolationMode = InterpolationMode.High
                Dim R As Rectangle = New Rectangle(5, 5, 20, 20)
                G.DrawEllipse(New Pen(Color.DarkRed, 3), R)
            End If
            Return _DummyMarkerBMPIndicator
        End Get
    End Property

    ''' <summary>
    ''' 20x20 image used as the transparent hit-test marker that Paint places under each drawn
    ''' label; created once on first use.
    ''' </summary>
    Private ReadOnly Property DummyMarkerBMPTransparent As Bitmap
        Get
            If _DummyMarkerBMPTransparent Is Nothing Then
                _DummyMarkerBMPTransparent = New Bitmap(20, 20)
                Dim G As Graphics = Graphics.FromImage(_DummyMarkerBMPTransparent)
                Dim R As Rectangle = New Rectangle(0, 0, 20, 20)
                G.FillEllipse(Brushes.Transparent, R)
            End If
            Return _DummyMarkerBMPTransparent
        End Get
    End Property


    Public ReadOnly Property LabelBook As Dictionary(Of String, MapLabels)
        Get
            Return _LabelBook
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing for an unknown group rather than creating it, unlike the Add methods.
    ''' </summary>
    Public Function MapLabels(OverlayName As String) As MapLabels
        If _LabelBook.ContainsKey(OverlayName) Then
            Return _LabelBook(OverlayName)
        Else
            Return Nothing
        End If
    End Function

#End Region ' Properties

#Region "Contstruction"
    ''' <summary>
    ''' Creates the group on first use, packs the coordinates and point type into a
    ''' MapLabelGeoPoint, and lets the group build and return the label.
    ''' </summary>
    Public Function AddNewLabel(LabelGroup As String, LabelName As String, Longitude As Double, Latitude As Double, Optional PointType As CalculationPointType = CalculationPointType.unspecified) As MapLabel
        Dim ML As MapLabels = Nothing
        If Not _LabelBook.ContainsKey(LabelGroup) Then
            ML = New MapLabels(LabelGroup)
            _LabelBook.Add(LabelGroup, ML)
        Else
            ML = _LabelBook(LabelGroup)
        End If
        Dim MLGP As New MapLabelGeoPoint
        MLGP.Longitude = Longitude
        MLGP.Latitude = Latitude
        MLGP.PointType = PointType
        Return ML.AddNewLabel(LabelName, MLGP)
    End Function

    ''' <summary>
    ''' A label whose name already exists in the group is silently not added, and its
    ''' ParentMapLabels is left unchanged.
    ''' </summary>
    Public Sub AddLabel(LabelGroup As String, Label As MapLabel)
        Dim ML As MapLabels = Nothing
        If Not _LabelBook.ContainsKey(LabelGroup) Then
            ML = New MapLabels(LabelGroup)
            _LabelBook.Add(LabelGroup, ML)
        Else
            ML = _LabelBook(LabelGroup)
        End If
        If Not ML.Labels.ContainsKey(Label.LabelName) Then
            Label.ParentMapLabels = ML
            ML.Labels.Add(Label.LabelName, Label)
        End If
    End Sub


    ''' <summary>
    ''' Same lazy group creation as the other overload, but with a prebuilt point.
    ''' </summary>
    Public Function AddNewLabel(LabelGroup As String, LabelName As String, Point As MapLabelGeoPoint) As MapLabel
        Dim ML As MapLabels = Nothing
        If Not _LabelBook.ContainsKey(LabelGroup) Then
            ML = New MapLabels(LabelGroup)
            _LabelBook.Add(LabelGroup, ML)
        Else
            ML = _LabelBook(LabelGroup)
        End If
        Return ML.AddNewLabel(LabelName, Point)
    End Function

    ''' <summary>
    ''' Merges every group into one unnamed book so overlap can be resolved across groups. Each key
    ''' gets the 1-based position of its group appended, so label "A" from the second group is
    ''' stored as "A2" and equal names in different groups do not clash on Add.
    ''' </summary>
    Public Function AllLabels() As MapLabels
        Dim index As Integer = 0
        Dim M As New MapLabels("")
        For Each LabelGroupName As String In Me.LabelBook.Keys
            index += 1
            Dim ML As MapLabels = Me.LabelBook(LabelGroupName)
            For Each labelkey As String In ML.Labels.Keys
                M.Labels.Add(labelkey & index.ToString, ML.Labels(labelkey))
            Next
        Next
        Return M
    End Function

    ''' <summary>
    ''' Runs the overlap passes over the merged book built from all groups.
    ''' </summary>
    Private Sub NoOverlapWithAllLabels()
        NoOverlapInOverlayLabel(AllLabels)
    End Sub


#End Region '   Construction

#Region "Rendering Label"
    ''' <summary>
    ''' Called first in Paint so every label reapplies its style to its rendering state before the
    ''' boxes are measured.
    ''' </summary>
    Private Sub ResetRendering()
        For Each GroupName As String In LabelBook.Keys
            Dim ML As MapLabels = LabelBook(GroupName)
            For Each L As String In ML.Labels.Keys
                ML.Labels(L).ApplyStyleToRendering()
            Next
        Next
    End Sub

    ''' <summary>
    ''' Three passes adjust each label's BoxCompass and Shift, recomputing its bounding box after
    ''' every change. The first pass tries other compass placements, the second pushes overlapping
    ''' boxes outward, and the third pushes boxes off other labels' marker points. The boxes must
    ''' already have been computed by RefreshBoundingBoxOfLabel with G and MapControl set.
    ''' </summary>
    Private Sub NoOverlapInOverlayLabel(ML As MapLabels)
        ' AllCompass holds the index of every Compass value and serves as the candidate list in
        ' the first pass.
        Dim AllCompass() As Integer = Elribex.Foundation.Basics.EnumWrapper.IndexArray(GetType(Drawing.Compass))
        Dim WestNorthEast() As Integer = New Integer() {Drawing.Compass.West, Drawing.Compass.North, Drawing.Compass.Southwest, Drawing.Compass.Northeast}
        Dim EastSouthWest() As Integer = New Integer() {Drawing.Compass.East, Drawing.Compass.South, Drawing.Compass.Southherm, Drawing.Compass.Southeast}
        Dim ovf As Boolean = False
        Dim Counter As Integer = 0


        ' Every label starts from the compass given by its style's box adjustment before any
        ' alternative is tried.
        For Each L As String In ML.Labels.Keys
            ML.Labels(L).Rendering.BoxCompass = ML.Labels(L).Style.Box.Adjustment
        Next

        ' Pass one checks each ordered pair whose boxes intersect; only L1 is moved and L2 stays
        ' put.
        For Each L1 As String In ML.Labels.Keys
            Dim L1Label As MapLabel = ML.Labels(L1)
            For Each L2 As String In ML.Labels.Keys
                If L2 <> L1 Then
                    Dim L2Label As MapLabel = ML.Labels(L2)
                    If L1Label.Rendering.BoundingBox.IntersectsWith(L2Label.Rendering.BoundingBox) Then
                        ovf = False
                        Dim FirstCompass As Drawing.Compass = L1Label.Rendering.BoxCompass
                        Dim OffsetToCheck() As Integer
                        If WestNorthEast.Contains(CInt(L1Label.Rendering.BoxCompass)) Then
                            OffsetToCheck = WestNorthEast
                        Else
                            If EastSouthWest.Contains(CInt(L1Label.Rendering.BoxCompass)) Then
                                OffsetToCheck = EastSouthWest
                            Else
                                ReDim OffsetToCheck(0)
                            End If
                        End If
                        OffsetToCheck = AllCompass
                        ' Candidates are tried from the last compass index down to 0, skipping the
                        ' label's starting compass. The first placement whose box clears L2 is
                        ' kept; otherwise the last one tried remains (index 0, or index 1 when the
                        ' start is index 0).
                        For Counter1 As Integer = OffsetToCheck.Count - 1 To 0 Step -1
                            If AllCompass(Counter1) <> FirstCompass Then
                                L1Label.Rendering.BoxCompass = CType(OffsetToCheck(Counter1), Drawing.Compass)
                                RefreshBoundingBoxOfLabel(L1Label)
                                If Not L1Label.Rendering.BoundingBox.IntersectsWith(L2Label.Rendering.BoundingBox) Then
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Next

        ' Pass two repeats the pairwise sweep at most ten times.
        Dim index As Integer = 0
        Dim Intersections As Boolean = True
        Do
            index += 1

            For Each L1 As String In ML.Labels.Keys
                Dim L1Label As MapLabel = ML.Labels(L1)
                For Each L2 As String In ML.Labels.Keys
                    If L2 <> L1 Then
                        ovf = False
                        Dim L2Label As MapLabel = ML.Labels(L2)
                        If L1Label.Rendering.BoundingBox.IntersectsWith(L2Label.Rendering.BoundingBox) Then
                            ' Each step adds 2 pixels to Shift and remeasures, for at most 250
                            ' steps. Once the box is clear, 3 more pixels are added: starting from
                            ' Shift 0 and clearing at step 4 (Shift 8), the label ends at Shift
                            ' 11. Northwest placement ignores Shift, so such a label never moves
                            ' here and runs all 250 steps.
                            Counter = 0
                            Do
                                L1Label.Rendering.Shift = 2 + L1Label.Rendering.Shift
                                Counter += 1
                                RefreshBoundingBoxOfLabel(L1Label)
                                If Not L1Label.Rendering.BoundingBox.IntersectsWith(L2Label.Rendering.BoundingBox) Then
                                    L1Label.Rendering.Shift = 3 + L1Label.Rendering.Shift
                                    RefreshBoundingBoxOfLabel(L1Label)
                                    ovf = True
                                    Exit Do
                                Else
                                End If
                            Loop Until Counter >= 250
                        Else
                        End If
                    End If
                Next
                ' ovf reflects only the last label compared with L1. Intersections stays True only
                ' if that last comparison intersected and was cleared for every L1; otherwise all
                ' ten passes run.
                If Not ovf Then
                    Intersections = False
                End If
            Next
            If Intersections Then
                Exit Do
            End If
        Loop Until index >= 10

        ' Pass three moves L1 while its box covers another label's marker point or, once moving,
        ' still overlaps that label's box.
        Counter = 0
        index = 0
        Do
            index += 1
            For Each L1 As String In ML.Labels.Keys()
                Dim L1Label As MapLabel = ML.Labels(L1)
                For Each L2 As String In ML.Labels.Keys
                    If L2 <> L1 Then
                        ovf = False
                        Dim L2Label As MapLabel = ML.Labels(L2)
                        If L1Label.Rendering.BoundingBox.Contains(L2Label.Rendering.MarkerPoint) Then
                            Counter = 0
                            ' Every step that still collides adds 2 and then 3 pixels, and the
                            ' step that clears adds only 2. For example, clearing on the third
                            ' step from Shift 0 gives 5 + 5 + 2 = 12.
                            Do
                                L1Label.Rendering.Shift = 2 + L1Label.Rendering.Shift
                                Counter += 1
                                RefreshBoundingBoxOfLabel(L1Label)
                                If L1Label.Rendering.BoundingBox.Contains(L2Label.Rendering.MarkerPoint) OrElse L1Label.Rendering.BoundingBox.IntersectsWith(L2Label.Rendering.BoundingBox) Then
                                    L1Label.Rendering.Shift = 3 + L1Label.Rendering.Shift
                                    RefreshBoundingBoxOfLabel(L1Label)
                                Else
                                    Exit Do
                                End If

                            Loop Until Counter >= 250
                        End If
                    End If
                Next
                If Not ovf Then
                    Intersections = False
                End If
            Next
            If Intersections Then
                Exit Do
            End If
        Loop Until index >= 10

    End Sub


#End Region '   Rendering Label

    ''' <summary>
    ''' Recomputes the pixel boxes of every label in every group, using the G and MapControl set by
    ''' Paint.
    ''' </summary>
    Private Sub RefreshBoundingsOfAllLabels()
        For Each LabelGroupName As String In LabelBook.Keys
            Dim ML As MapLabels = LabelBook(LabelGroupName)
            RefreshBoundingsOfLabelBook(LabelBook(LabelGroupName))
        Next
    End Sub

    ''' <summary>
    ''' Refresh Boungins for all Labels in a LabelBook
    ''' </summary>
    ''' <param name="LabelBook">Book containing Labels to check</param>
    Private Sub RefreshBoundingsOfLabelBook(LabelBook As MapLabels)
        For Each L As String In LabelBook.Labels.Keys
            Dim ML As MapLabel = LabelBook.Labels(L)
            RefreshBoundingBoxOfLabel(ML)
        Next
    End Sub

    ''' <summary>
    ''' Refresh image extend of MapLabel
    ''' </summary>
    ''' <param name="L">Label to check</param>
    ''' <remarks>
    ''' This method uses the Variable G for the Graphics-Object, it is required in the callers scope to access this Object.
    ''' </remarks>
    Private Sub RefreshBoundingBoxOfLabel(L As MapLabel)
        ' Labels without a geographic point keep their previous rendering values here, and Paint
        ' skips drawing them.
        If Not L.MapPoint Is Nothing Then

            Dim GeoPoint As MapLabelGeoPoint = L.MapPoint
            Dim Style As MapLabelStyle = L.Style
            Dim XYPosClick As PointLatLng = New PointLatLng(L.MapPoint.Latitude, L.MapPoint.Longitude)
            ' Converts to the control's local pixel coordinates for the current view, so boxes
            ' depend on zoom and pan; Paint recomputes them on every call.
            Dim PointOnFormAtMap As GPoint = MapControl.FromLatLngToLocal(XYPosClick)
            Dim PointOnFormAtMapPoint As Point = New Point(CInt(PointOnFormAtMap.X), CInt(PointOnFormAtMap.Y))


            Dim mySF_Text As New StringFormat
            mySF_Text.Alignment = Style.Label.AlignHorizontal
            mySF_Text.LineAlignment = Style.Label.AlignVertical
            ' Measured with the label's own alignment format; ToSize drops the fractional part.
            Dim TextSize As Size = G.MeasureString(L.Text, Style.Label.Font, New PointF(0, 0), mySF_Text).ToSize
            Dim BoxSize As Size = Nothing
            ' The box follows the text when no fixed size is set or SizeFollowsText is on. Text of
            ' 40x12 with padding 3x2 gives (41+6) x (13+4) = 47x17.
            If Style.Box.Size.IsEmpty OrElse Style.Box.SizeFollowsText Then
                BoxSize = New Size((TextSize.Width + 1) + 2 * Style.Box.TextPadding.Width, (TextSize.Height + 1) + 2 * Style.Box.TextPadding.Height)
            Else
                BoxSize = Style.Box.Size
            End If
            Select Case Style.Box.Shape
                Case BoxShape.Ellipse
                    ' Ellipse boxes grow by 5 pixels each way, so 47x17 becomes 52x22.
                    BoxSize = New Size(BoxSize.Width + 5, BoxSize.Height + 5)
                Case Else
            End Select
            ' CInt rounds halves to even: a 47x17 box gives a half size of 24x8 (23.5 becomes 24,
            ' 8.5 becomes 8).
            Dim halfBoxSize As Size = New Size(CInt(BoxSize.Width / 2), CInt(BoxSize.Height / 2))

            Dim BoxLocation As Point = Point.Empty
            ' The join line from marker to box is kept only if the style asks for it; Northwest
            ' placement always turns it off.
            Dim NeedJoin As Boolean = Style.DrawLineFromMarkerToBox
            Dim JoinBegin As Point = PointOnFormAtMapPoint
            Dim JoinEnd As Point = Point.Empty

            ' Each compass value places the box relative to the marker pixel, with Shift as the
            ' gap, and sets JoinEnd on the box edge facing the marker. West centres the box
            ' horizontally above the marker with its bottom Shift pixels higher. South puts its
            ' top-left corner Shift pixels right of and below the marker. Any unlisted value
            ' leaves both box and JoinEnd at (0,0).
            Select Case L.Rendering.BoxCompass
                Case Compass.Northwest
                    BoxLocation = New Point(PointOnFormAtMapPoint.X - halfBoxSize.Width, PointOnFormAtMapPoint.Y - halfBoxSize.Height)
                    NeedJoin = False
                Case Compass.West
                    BoxLocation = New Point(PointOnFormAtMapPoint.X - halfBoxSize.Width, PointOnFormAtMapPoint.Y - L.Rendering.Shift - BoxSize.Height)
                    JoinEnd = New Point(BoxLocation.X + halfBoxSize.Width, BoxLocation.Y + BoxSize.Height)
                Case Compass.Southwest
                    BoxLocation = New Point(PointOnFormAtMapPoint.X - halfBoxSize.Width, PointOnFormAtMapPoint.Y + L.Rendering.Shift)
                    JoinEnd = New Point(BoxLocation.X + halfBoxSize.Width, BoxLocation.Y)
                Case Compass.North
                    BoxLocation = New Point(PointOnFormAtMapPoint.X + L.Rendering.Shift, PointOnFormAtMapPoint.Y - halfBoxSize.Height)
                    JoinEnd = New Point(BoxLocation.X, BoxLocation.Y + halfBoxSize.Height)
                Case Compass.Northeast
                    BoxLocation = New Point(PointOnFormAtMapPoint.X - L.Rendering.Shift - BoxSize.Width, PointOnFormAtMapPoint.Y - halfBoxSize.Height)
                    JoinEnd = New Point(BoxLocation.X + BoxSize.Width, BoxLocation.Y + halfBoxSize.Height)
                Case Compass.East
                    BoxLocation = New Point(PointOnFormAtMapPoint.X + L.Rendering.Shift, PointOnFormAtMapPoint.Y - L.Rendering.Shift - BoxSize.Height)
                    JoinEnd = New Point(BoxLocation.X, BoxLocation.Y + BoxSize.Height)
                Case Compass.Southeast
                    BoxLocation = New Point(PointOnFormAtMapPoint.X - L.Rendering.Shift - BoxSize.Width, PointOnFormAtMapPoint.Y - L.Rendering.Shift - BoxSize.Height)
                    JoinEnd = New Point(BoxLocation.X + BoxSize.Width, BoxLocation.Y + BoxSize.Height)
                Case Compass.South
                    BoxLocation = New Point(PointOnFormAtMapPoint.X + L.Rendering.Shift, PointOnFormAtMapPoint.Y + L.Rendering.Shift)
                    JoinEnd = New Point(BoxLocation.X, BoxLocation.Y)
                Case Compass.Southherm
                    BoxLocation = New Point(PointOnFormAtMapPoint.X - L.Rendering.Shift - BoxSize.Width, PointOnFormAtMapPoint.Y + L.Rendering.Shift)
                    JoinEnd = New Point(BoxLocation.X + BoxSize.Width, BoxLocation.Y)

            End Select
            ' The overlap passes and Paint read these fields; MarkerPoint is the label's anchor in
            ' pixels.
            L.Rendering.BoundingBox = New Rectangle(BoxLocation, BoxSize)
            L.Rendering.JoinBegin = JoinBegin
            L.Rendering.JoinEnd = JoinEnd
            L.Rendering.NeedJoin = NeedJoin
            L.Rendering.MarkerPoint = PointOnFormAtMapPoint
            ' Keeps the alignment so Paint's DrawString lays the text out in the box as it was
            ' measured.
            L.Rendering.TextFormat = mySF_Text
            ' Symbol-Size for Rendering ddefined by Symbol-Rect
            L.Rendering.SymbolRect = New RectangleF(New PointF(L.Rendering.MarkerPoint.X - CType(L.Style, DrawLabelStyle).Symbol.Size.Width / 2, L.Rendering.MarkerPoint.Y - CType(L.Style, DrawLabelStyle).Symbol.Size.Height / 2), CType(L.Style, DrawLabelStyle).Symbol.Size)
        End If
    End Sub

    ''' <summary>
    ''' Paints the labels in a overlay of a GMAP-Control
    ''' </summary>
    ''' <param name="TargetOutput">Target for the Writing</param>
    ''' <param name="Control">Control containing the overlays with the labels</param>
    Public Sub Paint(TargetOutput As Graphics, Control As ccGMAPControl)
        ' Order matters: styles are reapplied, then the Graphics and control are stored for the
        ' helpers, then all boxes are measured before any overlap pass or drawing uses them.
        ResetRendering()
        MapControl = Control
        G = TargetOutput
        ' Pixel page units keep measured text sizes and map pixel positions in the same unit.
        G.PageUnit = GraphicsUnit.Pixel
        G.SmoothingMode = SmoothingMode.AntiAlias
        G.PixelOffsetMode = PixelOffsetMode.HighQuality
        G.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        RefreshBoundingsOfAllLabels()
        If NoOverlap Then
            NoOverlapWithAllLabels()
        End If

        ' Each group draws onto the overlay whose Id is "#" plus the group name, found among the
        ' control's overlays or created and added on first paint.
        For Each LayerName As String In LabelBook.Keys
            Dim ML As MapLabels = LabelBook(LayerName)
            Dim Lay As GMapOverlay = Nothing
            Dim ID As String = "#" & LayerName
            For Each overlay As GMapOverlay In MapControl.Overlays
                If overlay.Id = ID Then
                    Lay = overlay
                    Exit For
                End If
            Next
            If Lay Is Nothing Then
                Lay = New GMapOverlay("#" & LayerName)
                MapControl.Overlays.Add(Lay)
                ' Visibility and hit testing are set only when the overlay is created; an overlay
                ' that already exists keeps its current visibility.
                Lay.IsVisibile = ML.Visible


                Lay.IsHitTestVisible = True
            End If
            ' The overlay is emptied so markers from earlier paints do not pile up; each drawn
            ' label adds one new marker below.
            Lay.Markers.Clear()
            Lay.Clear()

            ' A group's own overlap resolution runs only when the global one did not.
            If Not NoOverlap AndAlso ML.NoOverlap Then
                NoOverlapInOverlayLabel(ML)
            End If

            For Each labelkey As String In ML.Labels.Keys()
                Dim Label As MapLabel = ML.Labels(labelkey)
                If Not Label.MapPoint Is Nothing Then
                    ' Drawing order is picture, then symbol, then box and text on top.
                    If Label.Visible Then
                        PaintPicture(Label)
                        PaintSymbol(Label)
                        Dim BoundingBox As Rectangle = Label.Rendering.BoundingBox
                        Dim BoxLocation As Point = BoundingBox.Location
                        Dim JoinBegin As Point = Label.Rendering.JoinBegin
                        Dim JoinEnd As Point = Label.Rendering.JoinEnd
                        Dim Box As Point = BoundingBox.Location
                        Dim Path As New GraphicsPath
                        ' The path gathers the optional join line and the box outline as separate
                        ' figures, so one FillPath or DrawPath call covers both.
                        Select Case Label.Style.Box.Shape
                            Case BoxShape.Rectangle
                                If Label.Rendering.NeedJoin Then
                                    Path.StartFigure()
                                    Path.AddLine(JoinBegin, JoinEnd)
                                End If
                                If Label.Style.Box.Fill OrElse Label.Style.Box.Outline Then
                                    Path.StartFigure()
                                    ' The rectangle joins the path when it is filled or outlined.
                                    Path.AddRectangle(BoundingBox)
                                End If
                            Case BoxShape.RoundedRectangle
                                If Label.Rendering.NeedJoin Then
                                    Path.StartFigure()
                                    Path.AddLine(JoinBegin, JoinEnd)
                                End If
                                ' A zero FrameRadius falls back to two thirds of the font size, so
                                ' size 12 gives 8. Each corner arc is drawn in a FrameRadius-wide
                                ' square, so the visible corner radius is half of that.
                                Dim FrameRadius As Integer = Label.Style.Box.FrameRadius
                                If FrameRadius = 0 Then
                                    FrameRadius = CInt(Label.Style.Label.Font.Size / 3 * 2)
                                End If
                                Dim ArcBox As Size = New Size(FrameRadius, FrameRadius)
                                Path.StartFigure()
                                Dim R1 As New Rectangle(New Point(BoxLocation.X, BoxLocation.Y), ArcBox)
                                Dim R2 As New Rectangle(New Point(BoxLocation.X + BoundingBox.Width - FrameRadius, BoxLocation.Y), ArcBox)
                                Dim R3 As New Rectangle(New Point(BoxLocation.X + BoundingBox.Width - FrameRadius, BoxLocation.Y + BoundingBox.Height - FrameRadius), ArcBox)
                                Dim R4 As New Rectangle(New Point(BoxLocation.X, BoxLocation.Y + BoundingBox.Height - FrameRadius), ArcBox)
                                ' Edges and arcs run clockwise from the top edge, and each arc's
                                ' start angle (270, 0, 90, 180) picks the corner it rounds.
                                Path.AddLine(New Point(BoundingBox.Left + FrameRadius, BoundingBox.Top), New Point(BoundingBox.Right - FrameRadius, BoundingBox.Top))
                                Path.AddArc(R2, 270, 90)
                                Path.AddLine(New Point(BoundingBox.Right, BoundingBox.Top + FrameRadius), New Point(BoundingBox.Right, BoundingBox.Bottom - FrameRadius))
                                Path.AddArc(R3, 0, 90)
                                Path.AddLine(New Point(BoundingBox.Right - FrameRadius, BoundingBox.Bottom), New Point(BoundingBox.Left + FrameRadius, BoundingBox.Bottom))
                                Path.AddArc(R4, 90, 90)
                                Path.AddLine(New Point(BoundingBox.Left, BoundingBox.Bottom - FrameRadius), New Point(BoundingBox.Left, BoundingBox.Top + FrameRadius))
                                Path.AddArc(R1, 180, 90)
                                Path.CloseFigure()
                            ' The join line runs to the box centre instead of its edge.
                            Case BoxShape.Ellipse
                                If Label.Rendering.NeedJoin Then
                                    JoinEnd = New Point(CInt(BoundingBox.X + BoundingBox.Width / 2), CInt(BoundingBox.Y + BoundingBox.Height / 2))
                                    Path.StartFigure()
                                    Path.AddLine(JoinBegin, JoinEnd)
                                End If
                                Path.StartFigure()
                                Path.AddEllipse(BoundingBox)
                        End Select
                        ' NoTextOutput suppresses only the box and text; the picture, symbol and
                        ' hit-test marker are still produced.
                        If Not Label.NoTextOutput Then
                            If Label.Style.Box.Fill Then
                                G.FillPath(Label.Style.Box.FillBrush, Path)
                            End If
                            If Label.Style.Box.Outline Then
                                G.DrawPath(Label.Style.Box.OutlinePen, Path)
                            End If
                            G.DrawString(Label.Text, Label.Style.Label.Font, Label.Style.Label.FillBrush, BoundingBox, Label.Rendering.TextFormat)
                        End If

                        ' A transparent marker at the label's point makes the label clickable. Its
                        ' offset centres the 20x20 image, giving (-10, -10). Label.Marker keeps it
                        ' for FindLabelWithMarkerByPosition.
                        If DummyMarkerBMPTransparent IsNot Nothing Then
                            Dim ML2 As Markers.GMarkerGoogle = Nothing
                            ML2 = New Markers.GMarkerGoogle(New PointLatLng(Label.MapPoint.Latitude, Label.MapPoint.Longitude), DummyMarkerBMPTransparent)
                            ML2.Offset = New Point(0 - CInt(DummyMarkerBMPTransparent.Width / 2), CInt((0 - DummyMarkerBMPTransparent.Height) / 2))
                            ML2.IsVisible = Label.Visible
                            ML2.IsHitTestVisible = MapControl.HitTest
                            Lay.Markers.Add(ML2)
                            Label.Marker = ML2
                        End If
                    End If
                End If

            Next

        Next


    End Sub

    ''' <summary>
    ''' Draws an optional picture centred on the marker plus the style's shift. If the file is
    ''' missing or either target dimension is not positive, nothing is drawn and the label's picture
    ''' state is cleared.
    ''' </summary>
    Private Sub PaintPicture(Label As MapLabel)
        If IO.File.Exists(Label.Style.Picture.Filename) AndAlso Label.Style.Picture.Size.Width > 0 AndAlso Label.Style.Picture.Size.Height > 0 Then
            If True Or Label.Rendering.PictureBMP Is Nothing Then
                Dim LP As DrawLabelPicture = Label.Style.Picture
                Dim BMP As System.Drawing.Bitmap = CType(Image.FromFile(LP.Filename), Bitmap)
                Label.Rendering.PictureBMPOrigSize = BMP.Size
                ' The scale factors map the file size to the style size: a 200x100 image for a
                ' 40x20 target gives 0.2 on both axes.
                Dim ScaleFactorWidth As Double = LP.Size.Width / BMP.Width
                Dim ScaleFactorHeight As Double = LP.Size.Height / BMP.Height


                ' The loaded bitmap holds the file open; it is disposed once the scaled copy exists.
                Dim Loaded As Bitmap = BMP
                BMP = Elribex.Foundation.Media.BitmapConverter.GetScaledPicture(BMP, ScaleFactorWidth, ScaleFactorHeight)
                Loaded.Dispose()
                Label.Rendering.PicturedBMPScaledSize = CType(BMP.Size, SizeF)
                ' Rotation keeps the scaled size, so PicturedBMPScaledSize still fits the rotated
                ' bitmap.
                If LP.RotationAngle <> 0 Then
                    Dim Scaled As Bitmap = BMP
                    BMP = Elribex.Foundation.Media.BitmapConverter.GetRotatedPicture(BMP, LP.RotationAngle, Elribex.Foundation.Media.BitmapConverter.SizingOption.PreserveSize, Color.Transparent)
                    Scaled.Dispose()
                End If
                If LP.MakeTransparent Then
                    BMP.MakeTransparent(LP.TransparencyColor)
                End If
                ' The bitmap of the previous paint is no longer drawn once it is replaced.
                If Label.Rendering.PictureBMP IsNot Nothing Then Label.Rendering.PictureBMP.Dispose()
                Label.Rendering.PictureBMP = BMP
            End If

            ' The picture is centred on MarkerPoint using the style size and offset by
            ' Picture.Shift, then drawn at the scaled size stored above.
            Dim ImageCenter As PointF = New PointF(Label.Style.Picture.Size.Width / 2, Label.Style.Picture.Size.Height / 2)
            Dim ImageLocationXY As PointF = New PointF(Label.Style.Picture.Shift.X + Label.Rendering.MarkerPoint.X - ImageCenter.X, Label.Style.Picture.Shift.Y + Label.Rendering.MarkerPoint.Y - ImageCenter.Y)
            Dim PictureBox As RectangleF = New RectangleF(ImageLocationXY, Label.Rendering.PicturedBMPScaledSize)

            ' Inflating by half the pen width puts the outline stroke just outside the picture
            ' rectangle.
            Dim PictureOutline As RectangleF = RectangleF.Inflate(PictureBox, Label.Style.Picture.OutlinePen.Width / 2, Label.Style.Picture.OutlinePen.Width / 2)

            Dim PicturePath As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
            PicturePath.AddRectangle(PictureOutline)
            Dim PictureMatrix As New Matrix
            ' Only the outline path is rotated, by the negated angle about the picture centre. The
            ' bitmap is drawn axis-aligned in PictureBox after being rotated when it was built.
            PictureMatrix.RotateAt(CSng(-Label.Style.Picture.RotationAngle), New PointF(ImageLocationXY.X + ImageCenter.X, ImageLocationXY.Y + ImageCenter.Y))

            PicturePath.Transform(PictureMatrix)
            If Label.Style.Picture.Draw Then
                G.DrawImage(Label.Rendering.PictureBMP, PictureBox)
            End If
            If Label.Style.Picture.Outline Then
                G.DrawPath(Label.Style.Picture.OutlinePen, PicturePath)
            End If
        Else
            Label.Rendering.PictureBMPOrigSize = Size.Empty
            Label.Rendering.PicturedBMPScaledSize = Size.Empty
            Label.Rendering.PictureBMP = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The symbol path is built once inside a rectangle of SymbolRect's size at the origin and
    ''' cached on the label. Each paint clones it and moves the clone to SymbolRect's corner.
    ''' Rotation and shift are baked into the cache, so later changes to them do not show while
    ''' SymbolPath is set.
    ''' </summary>
    Private Sub PaintSymbol(Label As MapLabel)
        Dim sym As DrawLabelSymbol = CType(Label.Style, DrawLabelStyle).Symbol
        Dim Rect As New RectangleF(0, 0, Label.Rendering.SymbolRect.Width, Label.Rendering.SymbolRect.Height)
        If Label.Rendering.SymbolPath Is Nothing Then
            Dim M As New Drawing2D.GraphicsPath
            Dim centerx As Single = (Rect.Left + Rect.Right) / 2
            Dim centery As Single = (Rect.Top + Rect.Bottom) / 2
            Dim P1 As PointF = New PointF(Rect.Left, centery)
            Dim pCenter As PointF = New PointF(centerx, centery)
            Select Case sym.VectorShape
                ' Only the Text shape adds a figure; any other shape leaves the path empty, so
                ' nothing is filled or outlined.
                Case VectorShape.None      ' No Pattern, no shape, noting to draw
                Case VectorShape.Text
                    If Rect.Width > 0 Then
                        Dim FormatText As New StringFormat
                        FormatText.Alignment = StringAlignment.Center
                        FormatText.LineAlignment = StringAlignment.Center

                        Dim FontFam As FontFamily = SharedFontFactory.GetFontOrDefault(CType(Label.Style, DrawLabelStyle).Symbol.Fontname, 10, FontStyle.Regular, GraphicsUnit.Point).FontFamily
                        ' The text is centred on the rectangle centre with an em size equal to the
                        ' rectangle width, so a 16-pixel-wide symbol gets text of size 16.
                        M.AddString(sym.SymbolText, FontFam, CInt(sym.Fontstyle), Rect.Width, pCenter, FormatText)
                    End If
            End Select


            If sym.RotationAngle <> 0 Then
                Dim AxeMatrix As New Matrix
                AxeMatrix.RotateAt(CSng(-sym.RotationAngle), pCenter)
                M.Transform(AxeMatrix)
            End If
            If sym.Shift.X <> 0 OrElse sym.Shift.Y <> 0 Then
                Dim shiftmatrix As New Matrix
                shiftmatrix.Translate(sym.Shift.X, sym.Shift.Y)
                M.Transform(shiftmatrix)
            End If
            Label.Rendering.SymbolPath = M
        End If
        ' The clone is moved instead of the cached path, so the cached path stays at the origin
        ' for the next paint.
        Dim pt2 As Drawing2D.GraphicsPath = CType(Label.Rendering.SymbolPath.Clone, Drawing2D.GraphicsPath)
        Dim MoveMatrix As New Matrix
        ' The offset is rounded to whole pixels before translating.
        MoveMatrix.Translate(CInt(Label.Rendering.SymbolRect.X), CInt(Label.Rendering.SymbolRect.Y))
        pt2.Transform(MoveMatrix)
        If sym.Fill Then
            G.FillPath(sym.FillBrush, pt2)
        End If
        If sym.Outline Then
            G.DrawPath(sym.OutlinePen, pt2)
        End If

    End Sub

#Region "Mouse-Interaction"
    ''' <summary>
    ''' Finds the label whose hit-test marker matches, first by identical coordinates and otherwise
    ''' by being the same marker object. An unknown group makes MapLabels return Nothing, and the
    ''' resulting exception is caught. The result is then Nothing, as it is for a Nothing marker or
    ''' when nothing matches.
    ''' </summary>
    Public Function FindLabelWithMarkerByPosition(GroupName As String, Marker As GMapMarker) As MapLabel
        Dim MLs As MapLabels = MapLabels(GroupName)

        Dim ML As MapLabel = Nothing
        If Marker IsNot Nothing Then
            Try
                With MLs.Labels
                    For Each key As String In .Keys
                        Dim MarkerFromLabel As GMapMarker = TryCast(.Item(key).Marker, GMapMarker)
                        ' A label that was never painted has no marker yet and cannot match.
                        If MarkerFromLabel Is Nothing Then Continue For
                        ' With coordinate matching, the first label in key order wins when two
                        ' labels sit on the same point.
                        If MarkerFromLabel.Position.Lng = Marker.Position.Lng AndAlso MarkerFromLabel.Position.Lat = Marker.Position.Lat Then
                            ML = .Item(key)
                            Exit For
                        Else
                            If MarkerFromLabel Is Marker Then
                                ML = .Item(key)
                                Exit For
                            End If
                        End If
                    Next
                End With
            Catch
            End Try

        End If

        Return ML
    End Function

#End Region

End Class
End Namespace
