' Converts PcMap charts into map sections, precision levels and preview bitmaps. GetUTMBoundingBox
' maps the four corners of a chart header into a UTM box in a given zone. GetPeanoPrecision turns
' the chart's extent per pixel into a power-of-two index of PrecisionOfPeano. GetMapSections uses
' that index to decide whether a chart is fine enough, intersects the chart with the map set box,
' and builds a SourceMap (pixel extent plus transform coefficients) and a MapSection. The
' MapSection describes the common area both as fractions of the map set and as chart pixel
' coordinates. GetPreview samples a square around the map set centre pixel by pixel through the
' chart's colour lookup.
Imports System.Drawing
Imports Elribex.Foundation.Geometry.TwoD.Class
Imports Elribex.Foundation.Drawing.PcMap
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Cartographics.Peano
Imports System.Runtime.InteropServices

Public NotInheritable Class PCMapAssistant

    ''' <summary>
    ''' Returns a single-element list. A null chart or a null box raises ArgumentException.
    ''' </summary>
    Public Shared Function GetMapSections(chart As PcMap.Chart, mapSetUTMBB As IBoundingBox(Of PlanePoint), pp As PrecisionOfPeano) As List(Of MapSection)
        If chart IsNot Nothing And mapSetUTMBB IsNot Nothing Then
            ' Yields Nothing when the chart is coarser than pp or does not intersect the map set.
            Dim chartAreaBB As BoundingBox(Of PlanePoint) = GetSectionBoundingBox(chart.ChartHeader, mapSetUTMBB, pp)
            Dim mapSectionCandidate As UTMMapSectionCandidate = New UTMMapSectionCandidate(pp, chartAreaBB, chart)
            Return New List(Of MapSection) From {GetPeanoMapSection(mapSectionCandidate, mapSetUTMBB)}
        Else
            Throw New ArgumentException
        End If
    End Function

    ''' <summary>
    ''' Throws ArgumentNullException when either argument is null. The zone of the map set's
    ''' lower-left corner is used for the chart's UTM box.
    ''' </summary>
    Friend Shared Function GetPeanoMapSection(candidate As UTMMapSectionCandidate, mapSetUTMBB As IBoundingBox(Of PlanePoint)) As MapSection
        If candidate IsNot Nothing And mapSetUTMBB IsNot Nothing Then
            Dim sourceMap As SourceMap = GetPcMap(candidate, mapSetUTMBB.LowerLeft.Zone)

            'Set up map section bounding box*************
            Dim mapSetWidth As Double = mapSetUTMBB.LowerRight.Easting - mapSetUTMBB.LowerLeft.Easting
            Dim mapSetHeight As Double = mapSetUTMBB.UpperLeft.Northing - mapSetUTMBB.LowerLeft.Northing

            ' The section box is normalised to the map set. x runs from 0 at the left edge to 1 at
            ' the right edge, and y runs from 0 at the top down to 1 at the bottom. For example,
            ' with a map set spanning E 500000–510000 and N 5000000–5010000, a corner at E 502500,
            ' N 5002000 gives x = 0.25 and y = (5010000 − 5002000) / 10000 = 0.8.
            Dim sectionBB As BoundingBox(Of Elribex.Foundation.Geometry.TwoD.Class.Point) = New BoundingBox(Of Elribex.Foundation.Geometry.TwoD.Class.Point)
            sectionBB.LowerLeft.x = (candidate.CommonSectionArea.LowerLeft.Easting - mapSetUTMBB.LowerLeft.Easting) / mapSetWidth
            sectionBB.LowerLeft.y = (mapSetUTMBB.UpperLeft.Northing - candidate.CommonSectionArea.LowerLeft.Northing) / mapSetHeight
            sectionBB.LowerRight.x = (candidate.CommonSectionArea.LowerRight.Easting - mapSetUTMBB.LowerLeft.Easting) / mapSetWidth
            sectionBB.LowerRight.y = (mapSetUTMBB.UpperLeft.Northing - candidate.CommonSectionArea.LowerRight.Northing) / mapSetHeight
            sectionBB.UpperRight.x = (candidate.CommonSectionArea.UpperRight.Easting - mapSetUTMBB.LowerLeft.Easting) / mapSetWidth
            sectionBB.UpperRight.y = (mapSetUTMBB.UpperLeft.Northing - candidate.CommonSectionArea.UpperRight.Northing) / mapSetHeight
            sectionBB.UpperLeft.x = (candidate.CommonSectionArea.UpperLeft.Easting - mapSetUTMBB.LowerLeft.Easting) / mapSetWidth
            sectionBB.UpperLeft.y = (mapSetUTMBB.UpperLeft.Northing - candidate.CommonSectionArea.UpperLeft.Northing) / mapSetHeight

            'Define tile boundings**********************
            Dim w As Integer = candidate.Chart.ChartHeader.General.COLS * candidate.Chart.ChartHeader.General.TIWE
            Dim h As Integer = candidate.Chart.ChartHeader.General.ROWS * candidate.Chart.ChartHeader.General.TINS
            ' Unlike sectionBB, these are chart pixel coordinates with y measured up from the
            ' chart's bottom edge. For example, with w = 2000 and a chart 10000 m wide, a corner
            ' 2500 m east of the chart's left edge gives x = 500. Right-hand corners divide by the
            ' right-edge span and upper corners by the upper-edge span.
            Dim tileBB As BoundingBox(Of Elribex.Foundation.Geometry.TwoD.Class.Point) = New BoundingBox(Of Elribex.Foundation.Geometry.TwoD.Class.Point)
            tileBB.LowerLeft.x = w * (candidate.CommonSectionArea.LowerLeft.Easting - sourceMap.UTMBoundingBox.LowerLeft.Easting) / (sourceMap.UTMBoundingBox.LowerRight.Easting - sourceMap.UTMBoundingBox.LowerLeft.Easting)
            tileBB.LowerLeft.y = h * (candidate.CommonSectionArea.LowerLeft.Northing - sourceMap.UTMBoundingBox.LowerLeft.Northing) / (sourceMap.UTMBoundingBox.UpperLeft.Northing - sourceMap.UTMBoundingBox.LowerLeft.Northing)
            tileBB.LowerRight.x = w * (candidate.CommonSectionArea.LowerRight.Easting - sourceMap.UTMBoundingBox.LowerLeft.Easting) / (sourceMap.UTMBoundingBox.LowerRight.Easting - sourceMap.UTMBoundingBox.LowerLeft.Easting)
            tileBB.LowerRight.y = h * (candidate.CommonSectionArea.LowerRight.Northing - sourceMap.UTMBoundingBox.LowerRight.Northing) / (sourceMap.UTMBoundingBox.UpperRight.Northing - sourceMap.UTMBoundingBox.LowerRight.Northing)
            tileBB.UpperRight.x = w * (candidate.CommonSectionArea.UpperRight.Easting - sourceMap.UTMBoundingBox.UpperLeft.Easting) / (sourceMap.UTMBoundingBox.UpperRight.Easting - sourceMap.UTMBoundingBox.UpperLeft.Easting)
            tileBB.UpperRight.y = h * (candidate.CommonSectionArea.UpperRight.Northing - sourceMap.UTMBoundingBox.LowerRight.Northing) / (sourceMap.UTMBoundingBox.UpperRight.Northing - sourceMap.UTMBoundingBox.LowerRight.Northing)
            tileBB.UpperLeft.x = w * (candidate.CommonSectionArea.UpperLeft.Easting - sourceMap.UTMBoundingBox.UpperLeft.Easting) / (sourceMap.UTMBoundingBox.UpperRight.Easting - sourceMap.UTMBoundingBox.UpperLeft.Easting)
            tileBB.UpperLeft.y = h * (candidate.CommonSectionArea.UpperLeft.Northing - sourceMap.UTMBoundingBox.LowerLeft.Northing) / (sourceMap.UTMBoundingBox.UpperLeft.Northing - sourceMap.UTMBoundingBox.LowerLeft.Northing)

            ' Each corner of the common area is copied into a VectorLayerPoint with its zone,
            ' easting and northing. The resulting UTM box is the third view of the same section.
            Dim ll As VectorLayerPoint = New VectorLayerPoint(candidate.CommonSectionArea.LowerLeft.Zone, Nothing, Nothing, candidate.CommonSectionArea.LowerLeft.Easting, candidate.CommonSectionArea.LowerLeft.Northing)
            Dim lr As VectorLayerPoint = New VectorLayerPoint(candidate.CommonSectionArea.LowerRight.Zone, Nothing, Nothing, candidate.CommonSectionArea.LowerRight.Easting, candidate.CommonSectionArea.LowerRight.Northing)
            Dim ur As VectorLayerPoint = New VectorLayerPoint(candidate.CommonSectionArea.UpperRight.Zone, Nothing, Nothing, candidate.CommonSectionArea.UpperRight.Easting, candidate.CommonSectionArea.UpperRight.Northing)
            Dim ul As VectorLayerPoint = New VectorLayerPoint(candidate.CommonSectionArea.UpperLeft.Zone, Nothing, Nothing, candidate.CommonSectionArea.UpperLeft.Easting, candidate.CommonSectionArea.UpperLeft.Northing)
            Dim sectionUTMBB As BoundingBox(Of VectorLayerPoint) = New BoundingBox(Of VectorLayerPoint)(ll, lr, ur, ul)

            'Return map section*************************
            Return New MapSection(sourceMap, tileBB, sectionBB, sectionUTMBB)
        Else
            Throw New ArgumentNullException
        End If
    End Function

    ''' <summary>
    ''' Throws ArgumentNullException for a null candidate. The geodetic box is derived back from the
    ''' UTM box computed in zone zn.
    ''' </summary>
    Friend Shared Function GetPcMap(candidate As UTMMapSectionCandidate, zn As Short) As SourceMap
        If candidate IsNot Nothing Then
            Dim sourceMap As SourceMap = New SourceMap(candidate.Chart.ChartHeader.General.CHID, candidate.Chart.FileName, Nothing, Nothing, GetUTMBoundingBox(candidate.Chart.ChartHeader, zn), Nothing, Nothing, Nothing, Nothing)
            sourceMap.GeodeticBoundingBox = BoundingBoxAssistant.GetGeodeticBoundingBox(sourceMap.UTMBoundingBox)
            ' The pixel box uses inclusive last-pixel indices. For example, 4 columns of 256-pixel
            ' tiles give x from 0 to 1023.
            sourceMap.PCMapBoundingBox.LowerLeft.x = 0
            sourceMap.PCMapBoundingBox.LowerLeft.y = 0
            sourceMap.PCMapBoundingBox.LowerRight.x = (candidate.Chart.ChartHeader.General.COLS * candidate.Chart.ChartHeader.General.TIWE) - 1
            sourceMap.PCMapBoundingBox.LowerRight.y = 0
            sourceMap.PCMapBoundingBox.UpperRight.x = (candidate.Chart.ChartHeader.General.COLS * candidate.Chart.ChartHeader.General.TIWE) - 1
            sourceMap.PCMapBoundingBox.UpperRight.y = (candidate.Chart.ChartHeader.General.ROWS * candidate.Chart.ChartHeader.General.TINS) - 1
            sourceMap.PCMapBoundingBox.UpperLeft.x = 0
            sourceMap.PCMapBoundingBox.UpperLeft.y = (candidate.Chart.ChartHeader.General.ROWS * candidate.Chart.ChartHeader.General.TINS) - 1

            ' Copies NCCL values from each of the four transform arrays. The CType casts throw
            ' InvalidCastException if the SourceMap collections are not List(Of Double).
            For i As Integer = 0 To candidate.Chart.ChartHeader.Transform.NCCL - 1
                CType(sourceMap.CL, List(Of Double)).Add(candidate.Chart.ChartHeader.Transform.CL(i))
                CType(sourceMap.RP, List(Of Double)).Add(candidate.Chart.ChartHeader.Transform.RP(i))
                CType(sourceMap.LC, List(Of Double)).Add(candidate.Chart.ChartHeader.Transform.LC(i))
                CType(sourceMap.PR, List(Of Double)).Add(candidate.Chart.ChartHeader.Transform.PR(i))
            Next
            Return sourceMap
        Else
            Throw New ArgumentNullException
        End If
    End Function

    ''' <summary>
    ''' Null or empty charts, or a null box, make the condition false and raise ArgumentException. A
    ''' smaller index means fewer units per pixel, so Min picks the finest chart that intersects the
    ''' box. If no chart intersects, Min runs on an empty sequence of a value type and throws.
    ''' </summary>
    Public Shared Function GetHighestPrecision(utmBB As IBoundingBox(Of PlanePoint), charts As IEnumerable(Of PcMap.Chart)) As PrecisionOfPeano
        If charts?.Count > 0 And utmBB IsNot Nothing Then
            Return charts.Where(Function(c) GetIntersection(c.ChartHeader, utmBB) IsNot Nothing).Min(Function(c) GetPeanoPrecision(c.ChartHeader, utmBB.LowerLeft.Zone))
        Else
            Throw New ArgumentException
        End If
    End Function

    ''' <summary>
    ''' Uses the same scale as GetPeanoPrecision, but rounds down the log2 of the larger extent
    ''' divided by tileSize × 1000. For example, an extent of 1,024,000 with tileSize 256 gives
    ''' floor(−log2(0.25)) = 2. The charts are only checked for being non-empty. An index outside
    ''' the enum throws InvalidCastException.
    ''' </summary>
    Public Shared Function GetLowestPrecision(utmBoundingBox As IBoundingBox(Of PlanePoint), charts As IEnumerable(Of PcMap.Chart), tileSize As Integer) As PrecisionOfPeano
        If charts?.Count > 0 And utmBoundingBox IsNot Nothing Then
            Dim w As Double = BoundingBoxAssistant.GetMaxEastingDistance(utmBoundingBox)
            Dim h As Double = BoundingBoxAssistant.GetMaxNorthingDistance(utmBoundingBox)

            Dim m As Double = If(w > h, w, h)

            Dim d As Integer = CInt(Math.Floor(-Math.Log(tileSize * 1000 / m, 2)))
            If [Enum].IsDefined(GetType(PrecisionOfPeano), d) Then
                Return d
            Else
                Throw New InvalidCastException
            End If
        Else
            Throw New ArgumentException
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when the chart's precision index is greater than pp, that is, coarser.
    ''' Otherwise it returns the chart box intersected with the map set box, which can itself be
    ''' Nothing. Null arguments throw ArgumentNullException.
    ''' </summary>
    Public Shared Function GetSectionBoundingBox(chartHeader As PcMap.ChartHeader, peanoMapSetBB As IBoundingBox(Of PlanePoint), pp As PrecisionOfPeano) As BoundingBox(Of PlanePoint)
        If chartHeader IsNot Nothing And peanoMapSetBB IsNot Nothing Then
            If GetPeanoPrecision(chartHeader, peanoMapSetBB.LowerLeft.Zone) <= pp Then
                Dim utmBB As BoundingBox(Of PlanePoint) = GetUTMBoundingBox(chartHeader, peanoMapSetBB.LowerLeft.Zone)
                If utmBB IsNot Nothing Then Return BoundingBoxAssistant.GetIntersection(utmBB, peanoMapSetBB)
            End If
            Return Nothing
        Else
            Throw New ArgumentNullException
        End If
    End Function

    ''' <summary>
    ''' Header corner 1 becomes upper left, 2 upper right, 3 lower right and 4 lower left. A null
    ''' header or a null Bounding throws ArgumentNullException, and corners that fail validation
    ''' throw InvalidBoundingBoxException.
    ''' </summary>
    Public Shared Function GetUTMBoundingBox(header As PcMap.ChartHeader, zn As Short) As BoundingBox(Of PlanePoint)
        If header?.Bounding IsNot Nothing Then
            Dim geodeticBB As BoundingBox(Of GeodeticPoint) = New BoundingBox(Of GeodeticPoint)
            geodeticBB.LowerLeft.Lon = header.Bounding.LON4
            geodeticBB.LowerLeft.Lat = header.Bounding.LAT4
            geodeticBB.LowerRight.Lon = header.Bounding.LON3
            geodeticBB.LowerRight.Lat = header.Bounding.LAT3
            geodeticBB.UpperRight.Lon = header.Bounding.LON2
            geodeticBB.UpperRight.Lat = header.Bounding.LAT2
            geodeticBB.UpperLeft.Lon = header.Bounding.LON1
            geodeticBB.UpperLeft.Lat = header.Bounding.LAT1

            If BoundingBoxAssistant.IsValidGeodeticBoundingBox(geodeticBB) Then
                Return BoundingBoxAssistant.GetUTMBoundingBox(geodeticBB, zn)
            Else
                Throw New InvalidBoundingBoxException
            End If
        Else
            Throw New ArgumentNullException
        End If
    End Function

    ''' <summary>
    ''' For each axis, the extent is divided by pixel count × 1000 and the log2 is rounded up. The
    ''' larger of the two indices wins, so the result is never finer than either axis. For example,
    ''' an extent of 20480 over 2560 pixels gives log2(0.008) ≈ −6.97, rounded up to −6. An extent
    ''' of 10240 gives −7, so the result is −6. An index outside the enum throws ArgumentException.
    ''' </summary>
    Public Shared Function GetPeanoPrecision(header As PcMap.ChartHeader, zn As Short) As PrecisionOfPeano
        If header?.General IsNot Nothing Then
            Dim utmBB As BoundingBox(Of PlanePoint) = GetUTMBoundingBox(header, zn)
            Dim ewMeterPerPixel As Double = BoundingBoxAssistant.GetMaxEastingDistance(utmBB) / (header.General.TIWE * header.General.COLS * 1000)
            Dim nsMeterPerPixel As Double = BoundingBoxAssistant.GetMaxNorthingDistance(utmBB) / (header.General.TINS * header.General.ROWS * 1000)

            Dim ewPowerOf2 As Integer = CInt(Math.Ceiling(Math.Log(ewMeterPerPixel, 2)))
            Dim nsPowerOf2 As Integer = CInt(Math.Ceiling(Math.Log(nsMeterPerPixel, 2)))

            Dim indexOfPeano As Integer = If(nsPowerOf2 > ewPowerOf2, nsPowerOf2, ewPowerOf2)
            If [Enum].IsDefined(GetType(PrecisionOfPeano), indexOfPeano) Then
                Return indexOfPeano
            Else
                Throw New ArgumentException
            End If
        Else
            Throw New ArgumentNullException
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing instead of throwing when the header, its General part or the box is null.
    ''' </summary>
    Private Shared Function GetIntersection(header As PcMap.ChartHeader, utmBB As IBoundingBox(Of PlanePoint)) As IBoundingBox(Of PlanePoint)
        If header?.General IsNot Nothing And utmBB IsNot Nothing Then
            Dim pcMapBB As BoundingBox(Of PlanePoint) = GetUTMBoundingBox(header, utmBB.LowerLeft.Zone)
            Return BoundingBoxAssistant.GetIntersection(pcMapBB, utmBB)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Produces a square image previewPixelsPerDimension pixels on a side, centred on the map set,
    ''' at the scale of peanoPrecision. Returns Nothing for null inputs or a size that is not
    ''' positive.
    ''' </summary>
    Public Shared Function GetPreview(chart As PcMap.Chart, mapSetBB As BoundingBox(Of PlanePoint), peanoPrecision As PrecisionOfPeano, Optional previewPixelsPerDimension As Integer = 256) As Bitmap
        If chart IsNot Nothing And mapSetBB IsNot Nothing And previewPixelsPerDimension > 0 And previewPixelsPerDimension > 0 Then
            Dim bb As BoundingBox(Of PlanePoint) = GetPreviewBoundingBox(mapSetBB, peanoPrecision, previewPixelsPerDimension)
            If bb IsNot Nothing Then
                Return GetBitmap(chart, bb, peanoPrecision, previewPixelsPerDimension)
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills a managed buffer in the byte order B, G, R, A that Format32bppArgb uses in memory,
    ''' then copies it into the locked bitmap in one step. Any exception during drawing results in
    ''' Nothing.
    ''' </summary>
    Private Shared Function GetBitmap(chart As PcMap.Chart, previewBB As BoundingBox(Of PlanePoint), peanoPrecision As PrecisionOfPeano, Optional previewPixelsPerDimension As Integer = 256) As Bitmap
        If chart IsNot Nothing And previewBB IsNot Nothing And previewPixelsPerDimension > 0 And previewPixelsPerDimension > 0 Then
            Try
                Dim bm As Bitmap = New Bitmap(previewPixelsPerDimension, previewPixelsPerDimension, Imaging.PixelFormat.Format32bppArgb)
                Dim bmd As Imaging.BitmapData = bm.LockBits(New System.Drawing.Rectangle(0, 0, previewPixelsPerDimension, previewPixelsPerDimension), Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppArgb)
                Dim scan As IntPtr = bmd.Scan0
                Dim returnBytes((Math.Abs(bmd.Stride) * bmd.Height) - 1) As Byte

                Dim precision As Double = PrecisionAssistant.GetMetersPerPixel(peanoPrecision)

                For i As Integer = 0 To previewPixelsPerDimension - 1
                    For j As Integer = 0 To previewPixelsPerDimension - 1
                        Dim utmPoint As PlanePoint = New PlanePoint
                        utmPoint.Zone = previewBB.UpperLeft.Zone
                        ' i is the column, stepping east from the upper-left corner. j is the row,
                        ' stepping south, so row 0 is the top of the image.
                        utmPoint.Easting = previewBB.UpperLeft.Easting + (precision * i)
                        utmPoint.Northing = previewBB.UpperLeft.Northing - (precision * j)
                        ' At 32 bits per pixel the stride equals width × 4. For example, with
                        ' width 256, i = 3 and j = 2 give 12 + 2048 = 2060.
                        Dim index As Integer = (i * 4) + (bm.Width * 4 * j)

                        Dim pixelColor As Color? = GetPixel(chart, utmPoint)
                        ' Points for which the chart returns no colour are drawn opaque black.
                        If Not pixelColor.HasValue Then pixelColor = Color.Black

                        returnBytes(index) = pixelColor.Value.B
                        returnBytes(index + 1) = pixelColor.Value.G
                        returnBytes(index + 2) = pixelColor.Value.R
                        returnBytes(index + 3) = pixelColor.Value.A
                    Next
                Next

                Marshal.Copy(returnBytes, 0, scan, returnBytes.Length)
                ' The bits must be unlocked before the bitmap is returned and used.
                bm.UnlockBits(bmd)

                Return bm
            Catch ex As Exception

            End Try
            Return Nothing
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The half-side is metres per pixel × pixels / 2. For example, 2 m per pixel and 256 pixels
    ''' give 256 m, a 512 m square around the centre. That matches GetBitmap's 256 steps of 2 m from
    ''' the upper-left corner.
    ''' </summary>
    Private Shared Function GetPreviewBoundingBox(mapSetBB As BoundingBox(Of PlanePoint), peanoPrecision As PrecisionOfPeano, Optional previewPixelsPerDimension As Integer = 256) As BoundingBox(Of PlanePoint)
        If mapSetBB IsNot Nothing And previewPixelsPerDimension > 0 And previewPixelsPerDimension > 0 Then
            Dim distanceToCenter As Double = PrecisionAssistant.GetMetersPerPixel(peanoPrecision) * previewPixelsPerDimension / 2
            Dim center As PlanePoint = BoundingBoxAssistant.GetCenter(mapSetBB)
            Dim ll As PlanePoint = New PlanePoint With {.Zone = center.Zone,
                                                  .Easting = center.Easting - distanceToCenter,
                                                          .Northing = center.Northing - distanceToCenter}
            Dim lr As PlanePoint = New PlanePoint With {.Zone = center.Zone,
                                                  .Easting = center.Easting + distanceToCenter,
                                                          .Northing = center.Northing - distanceToCenter}
            Dim ur As PlanePoint = New PlanePoint With {.Zone = center.Zone,
                                                  .Easting = center.Easting + distanceToCenter,
                                                          .Northing = center.Northing + distanceToCenter}
            Dim ul As PlanePoint = New PlanePoint With {.Zone = center.Zone,
                                                  .Easting = center.Easting - distanceToCenter,
                                                          .Northing = center.Northing + distanceToCenter}
            Return New BoundingBox(Of PlanePoint)(ll, lr, ur, ul)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing for null inputs. Otherwise it returns the chart's colour lookup, which can
    ''' itself have no value.
    ''' </summary>
    Private Shared Function GetPixel(chart As PcMap.Chart, utmPoint As PlanePoint) As Color?
        If chart IsNot Nothing And utmPoint IsNot Nothing Then
            Return chart.GetColorOfPixelFromUTM(utmPoint)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns Nothing when the folder path is null, empty or does not exist.
    ''' </summary>
    Public Shared Function GetCharts(pathToSourceFolder As String) As IList(Of PcMap.Chart)
        If Not String.IsNullOrEmpty(pathToSourceFolder) AndAlso IO.Directory.Exists(pathToSourceFolder) Then
            Return PcMap.Charts.LoadCharts(pathToSourceFolder, True)
        End If
        Return Nothing
    End Function
End Class
