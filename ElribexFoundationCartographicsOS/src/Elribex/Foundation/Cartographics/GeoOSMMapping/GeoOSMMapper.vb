' Renders the visible themes of an OSM map into a bitmap. It works either straight from a
' longitude/latitude box or as a metric window around a centre point that can be turned by an
' angle. Both drawing methods walk the theme list in order and build a brush and pen per theme.
' They push each point list through a rescale function into pixel coordinates, add an optional
' north arrow and finally mirror the image vertically. The rescale functions read rectangles that
' the drawing methods store in fields, and the rotated path keeps per-key UTM caches that live as
' long as the mapper.
Imports Elribex.Foundation.Cartographics.OSM
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Cartographics.OSM.Elements
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Geometry
Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Geometry.TwoD.Struct

Namespace Global.Elribex.Foundation.Cartographics.GeoOSMMapping


    Public Class GeoOSMMapper
        ''' <summary>
        ''' Source of the theme list and of the north-arrow setting, both read by each drawing
        ''' method.
        ''' </summary>
        Dim _Map As OSM.OSMMap
        Dim _Bounds As OSMBounds = Nothing
        ''' <summary>
        ''' Longitude/latitude box set only by DrawThemes and used by ReScaleArea as the source
        ''' rectangle of its mapping; it keeps its value between calls.
        ''' </summary>
        Dim BoundsRect As AlignedRectangle
        ''' <summary>
        ''' Pixel rectangle of the current bitmap, reset at the start of each drawing call; both
        ''' rescale functions map into it, so they must run after it is set.
        ''' </summary>
        Dim GraphicsRect As AlignedRectangle


        Public Sub New(Map As OSM.OSMMap)
            _Map = Map
        End Sub

        ''' <summary>
        ''' Draws a WidthAsMeter by HeightAsMeter window centred on the given WGS84 point, turned by
        ''' RotationAngle degrees, onto a bitmap of BitmapSize; every point goes through
        ''' ReScaleAreaRotated, which works in UTM metres, and the north arrow is turned by the same
        ''' angle.
        ''' </summary>
        Public Function DrawThemesWithRotation(BitmapSize As System.Drawing.Size, ByVal CenterPointAsLongitideLatitudeWGS84 As Location, ByVal WidthAsMeter As Double, ByVal HeightAsMeter As Double, ByVal RotationAngle As Double) As Bitmap

            Dim _DrawBrush As Brush = Nothing
            Dim _DrawPen As Pen = Nothing

            GraphicsRect = New AlignedRectangle(0, 0, BitmapSize.Width, BitmapSize.Height)
            Dim Bmp As New Bitmap(BitmapSize.Width, BitmapSize.Height)
            Dim G As Graphics = Graphics.FromImage(Bmp)
            G.SmoothingMode = SmoothingMode.AntiAlias

            ' Themes are painted in list order, so a later theme covers an earlier one where they
            ' overlap; invisible themes get no brush or pen.
            For Each _Theme As OSM.AnyTheme In _Map.ThemeList
                If _Theme.Visible = True Then
                    Select Case _Theme.ShapeTypeOfTheme
                        Case OSM.ThemeShapeType.Area
                            ' A zero HatchStyle selects a plain fill in ForeColor; any other value
                            ' hatches with ForeColor over BackColor.
                            If _Theme.DrawStyle.AreaAttribute.HatchStyle = 0 Then
                                _DrawBrush = New SolidBrush(_Theme.DrawStyle.AreaAttribute.ForeColor)
                            Else
                                _DrawBrush = New HatchBrush(_Theme.DrawStyle.AreaAttribute.HatchStyle, _Theme.DrawStyle.AreaAttribute.ForeColor, _Theme.DrawStyle.AreaAttribute.BackColor)
                            End If

                            ' The width comes from the theme's width enum via EnumWrapper; when
                            ' that yields 0, a positive LineWidth is used instead, and if neither
                            ' gives a width it stays 0 and outlines are skipped below.
                            Dim _Width As Integer = EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), _Theme.DrawStyle.LineAttribute.Width)
                            If _Width = 0 Then
                                If _Theme.DrawStyle.LineAttribute.LineWidth > 0 Then
                                    _Width = _Theme.DrawStyle.LineAttribute.LineWidth
                                End If
                            End If
                            _DrawPen = New Pen(_Theme.DrawStyle.LineAttribute.Color, _Width)
                            _DrawPen.DashStyle = _Theme.DrawStyle.LineAttribute.DashStyle

                            ' Each entry pairs a Long key with its points; the key selects the
                            ' cached UTM copy in ReScaleAreaRotated, and IsWay False sends areas
                            ' to their own cache.
                            For Each PointList In _Theme.OutlineDrawCollection(False)
                                Dim PointsOfArea As PointF() = ReScaleAreaRotated(PointList, CenterPointAsLongitideLatitudeWGS84, WidthAsMeter, HeightAsMeter, RotationAngle, False)
                                G.FillPolygon(_DrawBrush, PointsOfArea)
                                ' The area is always filled; only the outline depends on a pen
                                ' width above 0.
                                If _DrawPen.Width > 0 Then
                                    G.DrawPolygon(_DrawPen, PointsOfArea)
                                End If
                            Next

                        Case OSM.ThemeShapeType.Line
                            Dim _Width As Integer = EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), _Theme.DrawStyle.LineAttribute.Width)
                            If _Width = 0 Then
                                If _Theme.DrawStyle.LineAttribute.LineWidth > 0 Then
                                    _Width = _Theme.DrawStyle.LineAttribute.LineWidth
                                End If
                            End If

                            ' Unlike the area branch, the line colour here is taken from the
                            ' KnownColor attribute rather than from Color.
                            _DrawPen = New Pen(Color.FromKnownColor(_Theme.DrawStyle.LineAttribute.KnownColor), _Width)
                            _DrawPen.DashStyle = _Theme.DrawStyle.LineAttribute.DashStyle
                            For Each PointList In _Theme.WayDrawCollection(False)
                                ' Ways pass IsWay True, so their UTM points are cached apart from
                                ' those of areas even when keys coincide.
                                Dim PointsOfArea As PointF() = ReScaleAreaRotated(PointList, CenterPointAsLongitideLatitudeWGS84, WidthAsMeter, HeightAsMeter, RotationAngle, True)
                                If _DrawPen.Width > 0 Then
                                    G.DrawLines(_DrawPen, PointsOfArea)
                                End If
                            Next

                        Case OSM.ThemeShapeType.Point
                            _DrawBrush = New SolidBrush(_Theme.DrawStyle.AreaAttribute.ForeColor)
                        Case Else
                    End Select
                    ' Runs for every visible theme, whichever branch ran, so each theme's tools
                    ' are freed before the next theme creates new ones.
                    DisposeDrawingTools(_DrawBrush, _DrawPen)
                End If
            Next

            ' With none the arrow is skipped; otherwise DrawNorthArrow places it in the chosen
            ' corner.
            If _Map.NorthArrow <> OSM.NorthArrowPosition.none Then
                DrawNorthArrow(G, GraphicsRect.size.width, GraphicsRect.size.height, RotationAngle)
            End If

            ' The Graphics is released before RotateFlip mirrors top and bottom: a pixel drawn at
            ' row 10 of a 100-row bitmap ends at row 89, so a larger y while drawing means higher
            ' in the returned image.
            G.Dispose()
            G = Nothing
            ' Spiegeln
            Bmp.RotateFlip(RotateFlipType.RotateNoneFlipY)
            ' Zurueckgeben     
            Return Bmp
        End Function

        ''' <summary>
        ''' Disposes the brush and pen of one theme and clears both, so the next theme starts
        ''' without them.
        ''' </summary>
        Private Shared Sub DisposeDrawingTools(ByRef DrawBrush As Brush, ByRef DrawPen As Pen)
            If DrawBrush IsNot Nothing Then
                DrawBrush.Dispose()
                DrawBrush = Nothing
            End If
            If DrawPen IsNot Nothing Then
                DrawPen.Dispose()
                DrawPen = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Draws the box Region onto a bitmap of BitmapSize without rotation; Region becomes
        ''' BoundsRect, which ReScaleArea maps onto the bitmap rectangle.
        ''' </summary>
        Public Function DrawThemes(BitmapSize As System.Drawing.Size, Region As OSMBounds) As Bitmap

            Dim _DrawBrush As Brush = Nothing
            Dim _DrawPen As Pen = Nothing
            _Bounds = Region
            BoundsRect = New AlignedRectangle(Region.minlon, Region.minlat, Region.maxlon, Region.maxlat)
            GraphicsRect = New AlignedRectangle(0, 0, BitmapSize.Width, BitmapSize.Height)
            Dim Bmp As New Bitmap(BitmapSize.Width, BitmapSize.Height)
            Dim G As Graphics = Graphics.FromImage(Bmp)

            G.SmoothingMode = SmoothingMode.AntiAlias

            For Each _Theme As OSM.AnyTheme In _Map.ThemeList
                If _Theme.Visible = True Then
                    Select Case _Theme.ShapeTypeOfTheme
                        Case OSM.ThemeShapeType.Area
                            If _Theme.DrawStyle.AreaAttribute.HatchStyle = 0 Then
                                _DrawBrush = New SolidBrush(_Theme.DrawStyle.AreaAttribute.ForeColor)
                            Else
                                _DrawBrush = New HatchBrush(_Theme.DrawStyle.AreaAttribute.HatchStyle, _Theme.DrawStyle.AreaAttribute.ForeColor, _Theme.DrawStyle.AreaAttribute.BackColor)
                            End If

                            Dim _Width As Integer = EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), _Theme.DrawStyle.LineAttribute.Width)
                            If _Width = 0 Then
                                If _Theme.DrawStyle.LineAttribute.LineWidth > 0 Then
                                    _Width = _Theme.DrawStyle.LineAttribute.LineWidth
                                End If
                            End If
                            _DrawPen = New Pen(_Theme.DrawStyle.LineAttribute.Color, _Width)
                            _DrawPen.DashStyle = _Theme.DrawStyle.LineAttribute.DashStyle

                            For Each PointList In _Theme.OutlineDrawCollection(False)
                                Dim PointsOfArea As PointF() = ReScaleArea(PointList)
                                G.FillPolygon(_DrawBrush, PointsOfArea)
                                If _DrawPen.Width > 0 Then
                                    G.DrawPolygon(_DrawPen, PointsOfArea)
                                End If
                            Next

                        Case OSM.ThemeShapeType.Line
                            Dim _Width As Integer = EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), _Theme.DrawStyle.LineAttribute.Width)
                            If _Width = 0 Then
                                If _Theme.DrawStyle.LineAttribute.LineWidth > 0 Then
                                    _Width = _Theme.DrawStyle.LineAttribute.LineWidth
                                End If
                            End If

                            ' Here the line colour comes from Color, whereas the rotated method
                            ' uses KnownColor.
                            _DrawPen = New Pen(_Theme.DrawStyle.LineAttribute.Color, _Width)
                            _DrawPen.DashStyle = _Theme.DrawStyle.LineAttribute.DashStyle
                            For Each PointList In _Theme.WayDrawCollection(False)
                                Dim PointsOfArea As PointF() = ReScaleArea(PointList)
                                If _DrawPen.Width > 0 Then
                                    G.DrawLines(_DrawPen, PointsOfArea)
                                End If
                            Next

                        Case OSM.ThemeShapeType.Point
                            _DrawBrush = New SolidBrush(_Theme.DrawStyle.AreaAttribute.ForeColor)
                        Case Else
                    End Select
                    DisposeDrawingTools(_DrawBrush, _DrawPen)
                End If
            Next

            If _Map.NorthArrow <> OSM.NorthArrowPosition.none Then
                ' Rotation 0 keeps the arrow pointing straight up in the returned image.
                DrawNorthArrow(G, GraphicsRect.size.width, GraphicsRect.size.height, 0)
            End If

            G.Dispose()
            G = Nothing
            ' Spiegeln
            Bmp.RotateFlip(RotateFlipType.RotateNoneFlipY)
            ' Zurueckgeben     
            Return Bmp
        End Function

        ''' <summary>
        ''' Builds a five-point arrow around the origin with its tip at +y and turns it by Rotation
        ''' degrees with the same formula ReScaleAreaRotated applies to map points. It then moves
        ''' the arrow to the bitmap centre and shifts it 90 percent of the way towards the chosen
        ''' corner.
        ''' </summary>
        Private Sub DrawNorthArrow(G As Graphics, Width As Double, Height As Double, Rotation As Double)
            ' Rotationswinkel (im Bogenmaß)
            Dim rad As Double = (Rotation / 180) * System.Math.PI
            ' physikalische Punktbreite in X-Richtung (Meter)
            Dim dbPixDimX As Single = Width / 100
            ' physikalische Punktbreite in Y-Richtung (Meter)
            Dim dbPixDimY As Single = Height / 100
            ' physikalische X-Laenge des Pfeiles (Meter)
            Dim dbX As Single = Height / 30
            ' physikalische Y-Laenge des Pfeiles (Meter)
            Dim dbY As Single = Width / 60
            ' Ausgangskoordinate des Pfeiles (Bildmitte)
            Dim dbArrowX As Single = 0
            Dim dbArrowY As Single = 0

            ' Erstellen einer Polygondefinition
            Dim lstPoint As New List(Of PointF)

            ' Ausgangskoordinate (Mitte Kompass)
            Dim pt As New PointF(dbArrowX, dbArrowY)
            lstPoint.Add(pt)                                            ' linker Punkt Pfeilstange
            ' Half-width dbY is Width/60 and half-length dbX is Height/30: on a 600 by 400 bitmap
            ' the tip lies 13.3 above the start point and the back corners 10 to each side and
            ' 13.3 below.
            pt = New PointF(dbArrowX - dbY, dbArrowY - dbX)
            lstPoint.Add(pt)                                            ' obere Ecke Pfeilstange
            pt = New PointF(dbArrowX, dbArrowY + dbX)
            lstPoint.Add(pt)                                            ' Spitze Pfeil
            pt = New PointF(dbArrowX + dbY, dbArrowY - dbX)
            lstPoint.Add(pt)                                            ' untere Ecke Pfeilstange
            pt = New PointF(dbArrowX, dbArrowY)
            lstPoint.Add(pt)                                            ' Umlaufen des Polygons (Anfangspunkt)

            ' Auslesen der Koordinaten
            Dim ptArrow As PointF() = lstPoint.ToArray
            Dim i As Integer
            ' At 90 degrees the tip (0, 13.3) becomes (13.3, 0), so after the vertical flip the
            ' arrow points right, a clockwise turn on screen.
            For i = 0 To ptArrow.Count - 1
                ' Rotation des Punktes um Ursprungskoordinate
                Dim dbX1 As Single = ptArrow(i).X * Math.Cos(rad) + ptArrow(i).Y * Math.Sin(rad)
                Dim dbY1 As Single = -ptArrow(i).X * Math.Sin(rad) + ptArrow(i).Y * Math.Cos(rad)
                ' Translation des Punktes in die Bildmitte
                ptArrow(i) = New PointF(dbX1 + CSng(Width / 2), dbY1 + CSng(Height / 2))
            Next


            Dim dbOffsetX As Single = 0
            Dim dbOffsetY As Single = 0
            ' Offsets are 90 percent of half the bitmap size. On 600 by 400 with UR, the centre
            ' (300, 200) moves to (570, 380), which the later flip places near the top right. The
            ' value none matches no case and would leave the arrow centred.
            Select Case _Map.NorthArrow
                Case OSM.NorthArrowPosition.LL
                    dbOffsetX = -0.9 * Width / 2
                    dbOffsetY = -0.9 * Height / 2
                Case OSM.NorthArrowPosition.UL
                    dbOffsetX = -0.9 * Width / 2
                    dbOffsetY = 0.9 * Height / 2
                Case OSM.NorthArrowPosition.UR
                    dbOffsetX = 0.9 * Width / 2
                    dbOffsetY = 0.9 * Height / 2
                Case OSM.NorthArrowPosition.LR
                    dbOffsetX = 0.9 * Width / 2
                    dbOffsetY = -0.9 * Height / 2
            End Select

            ' Versetzen an die linke obere bzw. rechte untere Ecke des Layouts
            For i = 0 To ptArrow.Count - 1
                Dim newX As Single = ptArrow(i).X + dbOffsetX
                Dim newY As Single = ptArrow(i).Y + dbOffsetY
                ptArrow(i) = New PointF(newX, newY)
            Next

            ' Anlegen der Zeichenobjekte
            Dim bsh As Brush = New SolidBrush(Color.Black)
            Dim pn As New Pen(Color.AntiqueWhite)

            G.FillPolygon(bsh, ptArrow)
            G.DrawPolygon(pn, ptArrow)
            bsh.Dispose()
            pn.Dispose()

        End Sub

        ''' <summary>
        ''' UTM copies of point lists per key, filled by ReScaleAreaRotated on first use and reused
        ''' on later calls for the lifetime of the mapper. A stored entry is not recomputed, so
        ''' changed points under the same key keep their first UTM values.
        ''' </summary>
        Private UTMStoreArea As New Dictionary(Of Long, PointF())
        Private UTMStoreWay As New Dictionary(Of Long, PointF())
        ''' <summary>
        ''' Maps each lon/lat point from BoundsRect into GraphicsRect with MapConformal, one point
        ''' at a time; an empty point array gives an empty result.
        ''' </summary>
        Private Function ReScaleArea(Area As KeyValuePair(Of Long, PointF())) As PointF()
            Dim myAreaScaled = New PointF(Area.Value.Count - 1) {}
            For i = 0 To Area.Value.Count - 1
                Dim PointForm As New TwoD.Struct.Point(Area.Value(i).X, Area.Value(i).Y)
                Dim GraphPoint As TwoD.Struct.Point = GraphicsRect.MapConformal(PointForm, BoundsRect, False)
                myAreaScaled(i) = New PointF(GraphPoint.x, GraphPoint.y)
            Next
            Return myAreaScaled
        End Function

        ''' <summary>
        ''' Converts points to UTM metres, moves them so the centre point is at the origin, and
        ''' turns them by RotationAngle degrees. It then maps the WidthAsMeter by HeightAsMeter
        ''' window around the origin onto GraphicsRect. X of each input point is read as longitude
        ''' and Y as latitude.
        ''' </summary>
        Private Function ReScaleAreaRotated(Area As KeyValuePair(Of Long, PointF()), CenterPointAsLongitideLatitudeWGS84 As Location, ByVal WidthAsMeter As Double, ByVal HeightAsMeter As Double, ByVal RotationAngle As Double, IsWay As Boolean) As PointF()
            ' Zone 32 serves as both source and target zone for every point and for the centre, so
            ' all coordinates share one metric grid.
            Dim UTMZone As Integer = 32
            Dim myAreaScaled = New PointF(Area.Value.Count - 1) {}
            Dim myAreaUTM = New PointF(Area.Value.Count - 1) {}
            Dim MapFromCS As New CoordinateSystem(GeoDatum.WGS84, GeoProjection.GEO)
            Dim MapToCS As New CoordinateSystem(GeoDatum.WGS84, GeoProjection.UTM)
            ' beim ersten Mal die UTM-Coordinaten berechnen, danach immer benutzen
            Dim UTMStore As Dictionary(Of Long, PointF()) = Nothing
            If IsWay Then
                UTMStore = UTMStoreWay
            Else
                UTMStore = UTMStoreArea
            End If
            ' Points are transformed and stored only on the first call for a key; later calls take
            ' the stored array.
            If UTMStore.ContainsKey(Area.Key) = False Then
                For i = 0 To Area.Value.Count - 1
                    Dim longitude As Double = Area.Value(i).X
                    Dim latitude As Double = Area.Value(i).Y
                    Dim easting As Double = 0.0
                    Dim northing As Double = 0.0
                    CoordinateSystems.TransformCoordinates(MapFromCS, UTMZone, longitude, latitude, MapToCS, CShort(UTMZone), easting, northing)
                    myAreaUTM(i) = New PointF(easting, northing)
                Next
                UTMStore.Add(Area.Key, myAreaUTM)
            Else
                myAreaUTM = UTMStore.Item(Area.Key)
            End If

            Dim Mx As Double = BoundsRect.Left + BoundsRect.Width / 2
            Dim My As Double = BoundsRect.Bottom + BoundsRect.Height / 2

            Dim rad As Double = RotationAngle / 180 * Math.PI

            Dim CogPointUTM As TwoD.Struct.Point
            ' umgekehrt, da der Location leicht verschoben ist
            Dim VecCogPoint As New TwoD.Struct.Point
            ' The window is centred on 0 like the translated points, so the chosen centre point is
            ' the middle of the mapped window.
            Dim CenterInScaledImage As New AlignedRectangle(CSng(-WidthAsMeter / 2), CSng(-HeightAsMeter / 2), CSng(WidthAsMeter) / 2, CSng(HeightAsMeter) / 2)

            ' Schwerpunkt der Analysefläche in UTM berechnen
            CoordinateSystems.TransformCoordinates(MapFromCS, UTMZone, CenterPointAsLongitideLatitudeWGS84.Point.x, CenterPointAsLongitideLatitudeWGS84.Point.y, MapToCS, CShort(UTMZone), VecCogPoint.x, VecCogPoint.y)

            ' The centre is converted anew on every call. Example at 90 degrees: a point 100 m
            ' east of the centre gives NewX 100 and NewY 0, then RotX 0 and RotY -100, so it lies
            ' 100 m below the centre before the image flip.
            For i = 0 To Area.Value.Count - 1
                ' Translation ohne Rotation
                Dim NewX As Double = myAreaUTM(i).X - VecCogPoint.x
                Dim NewY As Double = myAreaUTM(i).Y - VecCogPoint.y
                ' Rotation
                Dim RotX As Double = NewX * Math.Cos(rad) + NewY * Math.Sin(rad)
                Dim RotY As Double = -NewX * Math.Sin(rad) + NewY * Math.Cos(rad)
                myAreaScaled(i) = New PointF(RotX, RotY)
            Next

            ' Second pass maps the rotated metric coordinates from the window into GraphicsRect
            ' with MapConformal.
            For i = 0 To Area.Value.Count - 1
                Dim GeoPoint As New TwoD.Struct.Point(myAreaScaled(i).X, myAreaScaled(i).Y)
                CogPointUTM = GraphicsRect.MapConformal(GeoPoint, CenterInScaledImage, False)
                myAreaScaled(i) = New PointF(CogPointUTM.x, CogPointUTM.y)
            Next
            Return myAreaScaled
        End Function
    End Class

End Namespace
