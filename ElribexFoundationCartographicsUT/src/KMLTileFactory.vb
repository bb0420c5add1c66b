' Start runs four steps in a fixed order, each only if the previous one succeeded and no
' cancellation was requested: build a pen, outer pen and brush per style name, create the
' map-sized memory-mapped buffer, draw every line and then every polygon into it, and cut it into
' tiles. Each geometry is drawn by copying the pixel window under its bounding box out of the
' buffer into a small bitmap, drawing on it with GDI+ and copying it back, so later drawings land
' over earlier ones. Tiles are read back in row bands and saved as zoom-column-row PNG files.
Imports Elribex.Foundation.Basics
Imports System.Drawing
Imports System.IO
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Drawing


''' <summary>
''' Draws all line and polygon geometries of one zoom level into a single zero-filled memory-mapped
''' image of four bytes per pixel, then cuts it into square PNG tiles. Dispose releases the mapped
''' image, pens and brushes.
''' </summary>
Public Class KMLTileFactory
    Implements IMapTileFactory, IDisposable

    ''' <summary>
    ''' Shared across instances so that each factory's mapped buffer gets a distinct name: TEMPMAP0,
    ''' TEMPMAP1 and so on.
    ''' </summary>
    Protected Shared _count As Integer
    Protected _tmpFileName As String

    Protected ReadOnly _layerToProduce As IDataLayer
    Protected ReadOnly _pixelsOfTilePerDimension As Integer
    ''' <summary>
    ''' Easting span of the map area in UTM metres. DrawLineGeometry divides both easting and
    ''' northing offsets by it, so one pixel scale serves both axes.
    ''' </summary>
    Protected ReadOnly _lengthOfMapDimensions As Double
    ''' <summary>
    ''' Width and height of the whole map image in pixels. Because it is Int64, byte offsets built
    ''' from it, such as row times width times four, are computed in 64-bit arithmetic.
    ''' </summary>
    Protected ReadOnly _pixelsOfMapPerDimension As Int64
    Protected ReadOnly _tilesOfMapPerDimension As Integer

    Protected _kmlData As KMLData
    Protected _tmpFile As System.IO.MemoryMappedFiles.MemoryMappedFile
    Protected ReadOnly _outputFolder As String

    Protected ReadOnly _boundingBox As BoundingBox(Of VectorLayerPoint)

    ''' <summary>
    ''' The three dictionaries are keyed by style name and filled once by SetPensAndBrushes. Drawing
    ''' looks them up by each geometry's style name.
    ''' </summary>
    Protected ReadOnly _fillBrushes As New Dictionary(Of String, Brush)
    Protected ReadOnly _linePens As New Dictionary(Of String, Pen)
    Protected ReadOnly _outerLinePens As New Dictionary(Of String, Pen)
    '############################## Constructor ##############################
    Public Sub New(layer As IDataLayer, bb As BoundingBox(Of VectorLayerPoint), tileSize As Integer, data As KMLData, outputDirectory As String)

        If layer IsNot Nothing And bb IsNot Nothing And tileSize > 0 And data IsNot Nothing And (Not String.IsNullOrEmpty(outputDirectory) AndAlso IO.Directory.Exists(outputDirectory)) Then
            _layerToProduce = layer
            _boundingBox = bb
            _pixelsOfTilePerDimension = tileSize
            _kmlData = data
            _outputFolder = outputDirectory
            ' Example: zoom level 3 with 256-pixel tiles gives 8 tiles and 2048 pixels per
            ' dimension, so the buffer later created is 2048 times 2048 times 4 bytes, which is
            ' 16,777,216 bytes.
            _tilesOfMapPerDimension = Math.Pow(2, _layerToProduce.ZoomLevel)
            _pixelsOfMapPerDimension = _tilesOfMapPerDimension * tileSize
            _lengthOfMapDimensions = bb.UpperRight.UTMEasting - bb.LowerLeft.UTMEasting

        Else
            ' Construction is rejected for any missing argument, a non-positive tile size, or an
            ' output folder that does not exist.
            Throw New ArgumentException()
        End If

    End Sub

    '############################## Public Methods ##############################
    Public Function Start(cancellationToken As Threading.CancellationToken?) As Boolean Implements IMapTileFactory.Start
        ' The steps run in this order because drawing needs both the pens and brushes and the
        ' mapped buffer, and tiling needs the drawn buffer. A False or a cancellation skips every
        ' remaining step, and that False is returned.
        Dim success As Boolean = True
        If success And ((Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested)) Then success = SetPensAndBrushes()
        If success And ((Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested)) Then success = CreateTmpFile()
        If success And ((Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested)) Then success = DrawGeometries(cancellationToken)
        If success And ((Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested)) Then success = CreateTiles(cancellationToken)
        Return success
    End Function




    Private disposedValue As Boolean

    Protected Function CreateTmpFile() As Boolean
        _tmpFileName = "TEMPMAP" + _count.ToString
        _count += 1
        Try
            ' The buffer holds four bytes per pixel for the whole map. If creation throws, for
            ' example because the name is already in use or memory is short, this returns False
            ' and Start stops.
            _tmpFile = System.IO.MemoryMappedFiles.MemoryMappedFile.CreateNew(_tmpFileName, _pixelsOfMapPerDimension * _pixelsOfMapPerDimension * 4)
            Return _tmpFile IsNot Nothing

        Catch
            Return False
        End Try

    End Function

    Protected Function SetPensAndBrushes() As Boolean
        If _kmlData IsNot Nothing Then
            ' A style name that appears twice makes Dictionary.Add throw. That exception is not
            ' caught here, so Start ends with it.
            For Each style As KMLStyle In _kmlData.Styles
                _linePens.Add(style.Name, New Pen(Color.FromArgb(style._kmlLineStyle.Color), CSng(style._kmlLineStyle.Width)))
                _outerLinePens.Add(style.Name, New Pen(Color.FromArgb(style._kmlLineStyle.OuterColor), CSng(style._kmlLineStyle.Width)))
                _fillBrushes.Add(style.Name, New SolidBrush(Color.FromArgb(style._kmlPolygonStyle.Color)))
            Next
            Return True
        Else
            Return False
        End If

    End Function


    '############################## Protected Methods ##############################
    Protected Function DrawGeometries(cancellationToken As Threading.CancellationToken?) As Boolean


        ' A layer with neither lines nor polygons counts as a failure, so Start returns False for
        ' it.
        If ((_kmlData?.Lines?.Length > 0) OrElse (_kmlData?.Polygons?.Length > 0)) AndAlso ((Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested)) Then

            Dim success As Boolean = True

            ' Lines are drawn before polygons, so polygon fills and outlines cover any lines
            ' beneath them.
            If _kmlData?.Lines?.Length > 0 Then
                For Each line As KMLLineGeometry In _kmlData.Lines

                    success = DrawLineGeometry(line)
                    ' Cancellation is checked after each geometry and is turned into a failure,
                    ' which ends this loop and also prevents the polygon loop.
                    If cancellationToken.HasValue AndAlso cancellationToken.Value.IsCancellationRequested Then success = False
                    If Not success Then Exit For
                Next
            End If

            If (_kmlData?.Polygons?.Length > 0) AndAlso success Then
                For Each polygon As KMLLineGeometry In _kmlData.Polygons

                    success = DrawLineGeometry(polygon)
                    If cancellationToken.HasValue AndAlso cancellationToken.Value.IsCancellationRequested Then success = False
                    If Not success Then Exit For
                Next
            End If

            Return success

        Else
            Return False
        End If


    End Function


    Protected Function CreateTiles(cancellationToken As Threading.CancellationToken?) As Boolean

        If (Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested) Then


            Dim success As Boolean = True

            'Create the tiles
            For zoomrow = 0 To _tilesOfMapPerDimension - 1


                If (Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested And success) Then
                    ' Each tile row is a band of tileSize full map rows. Example: with 2048 map
                    ' pixels and 256-pixel tiles, band 1 starts at 1 times 2048 times 256 times 4
                    ' bytes, which is 2,097,152, and has the same length.
                    Dim StartInViewAccessor As Int64 = zoomrow * _pixelsOfMapPerDimension * _pixelsOfTilePerDimension * 4
                    Dim BytesInViewAccessor As Int64 = _pixelsOfMapPerDimension * _pixelsOfTilePerDimension * 4


                    Using va As MemoryMappedFiles.MemoryMappedViewAccessor = _tmpFile.CreateViewAccessor(StartInViewAccessor, BytesInViewAccessor, MemoryMappedFiles.MemoryMappedFileAccess.Read)
                        For zoomcol = 0 To _tilesOfMapPerDimension - 1
                            If (Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested And success) Then

                                Using eBitMap As New EditableBitmap(_pixelsOfTilePerDimension, _pixelsOfTilePerDimension)

                                    Dim tileHasContent As Boolean = False

                                    ' The tile's left edge lies zoomcol times tileSize pixels into
                                    ' each map row. CopyValuesToBitmap then steps one full map row
                                    ' per tile row.
                                    success = CopyValuesToBitmap(va, eBitMap, zoomcol * _pixelsOfTilePerDimension * 4)

                                    'need to make image
                                    eBitMap.BeginRead()

                                    ' The buffer starts zero-filled, so a tile whose bytes are all
                                    ' zero has had nothing drawn on it and is not saved.
                                    tileHasContent = eBitMap.Values.Any(Function(value) value <> 0)

                                    eBitMap.EndRead()

                                    ' Files are named zoom-column-row, for example 3-5-2.png for
                                    ' zoom 3, column 5, row 2.
                                    Dim tilePath As String = Path.Combine(_outputFolder, _layerToProduce.ZoomLevel.ToString + "-" + zoomcol.ToString + "-" + zoomrow.ToString + ".png")

                                    If ((Not cancellationToken.HasValue) OrElse (Not cancellationToken.Value.IsCancellationRequested)) And success And tileHasContent Then eBitMap.Bitmap.Save(tilePath, System.Drawing.Imaging.ImageFormat.Png)

                                End Using
                            End If 'end the break for each
                        Next
                    End Using
                End If 'break for row 
            Next


            ' A cancellation during the loops is reported as a failure, even if the last tile was
            ' copied without error.
            If cancellationToken.HasValue AndAlso cancellationToken.Value.IsCancellationRequested Then success = False

            Return success
        Else
            Return False
        End If
    End Function

    Protected Function DrawLineGeometry(kmlLineGeometry As KMLLineGeometry) As Boolean

        ' Geometries with an invalid box, or not fully inside the map area, are skipped but return
        ' True, so drawing of the remaining geometries continues.
        If (kmlLineGeometry IsNot Nothing) AndAlso (BoundingBoxAssistant.IsValidUTMBoundingBox(kmlLineGeometry.BoundingBox) And IsObjectWithinBoundingBox(kmlLineGeometry?.BoundingBox)) Then


            'figure out offset in mp in pixels
            Dim startColumn As Int64 = _pixelsOfMapPerDimension * (kmlLineGeometry.BoundingBox.UpperLeft.UTMEasting - _boundingBox.UpperLeft.UTMEasting) / _lengthOfMapDimensions
            ' Offsets from the map's upper-left corner are scaled to pixels and rounded, and rows
            ' count downward as northing falls. Example: 2048 pixels over 20,480 m is 10 m per
            ' pixel, so a box 1,000 m east and 500 m south of the corner starts at column 100, row
            ' 50.
            Dim startRow As Int64 = _pixelsOfMapPerDimension * (_boundingBox.UpperLeft.UTMNorthing - kmlLineGeometry.BoundingBox.UpperLeft.UTMNorthing) / _lengthOfMapDimensions
            ' End indices are clamped to the last pixel, so the window never passes the right or
            ' bottom map edge.
            Dim endColumn As Int64 = Math.Min(_pixelsOfMapPerDimension - 1, CLng(_pixelsOfMapPerDimension * (kmlLineGeometry.BoundingBox.LowerRight.UTMEasting - _boundingBox.UpperLeft.UTMEasting) / _lengthOfMapDimensions))
            Dim endRow As Int64 = Math.Min(_pixelsOfMapPerDimension - 1, CLng(_pixelsOfMapPerDimension * (_boundingBox.UpperLeft.UTMNorthing - kmlLineGeometry.BoundingBox.LowerRight.UTMNorthing) / _lengthOfMapDimensions))

            'calculate veiw accessor settings, need to access the whole row
            Dim startInViewAccessor As Int64 = startRow * _pixelsOfMapPerDimension * 4
            ' The view spans whole map rows from startRow through endRow, because the window's
            ' rows are not contiguous in the buffer. The window itself begins startColumn times 4
            ' bytes into each row.
            Dim endInViewAccessor As Int64 = (endRow + 1) * _pixelsOfMapPerDimension * 4 - 1
            Dim bitsPerRow As Int64 = (endColumn - startColumn + 1)
            Dim rowsInViewAccessor As Int64 = endRow - startRow + 1

            Dim success As Boolean = True


            Try

                Using va As System.IO.MemoryMappedFiles.MemoryMappedViewAccessor = _tmpFile.CreateViewAccessor(startInViewAccessor, endInViewAccessor - startInViewAccessor + 1, MemoryMappedFiles.MemoryMappedFileAccess.ReadWrite)
                    Using eBitMap As New EditableBitmap(bitsPerRow, rowsInViewAccessor)
                        ' The pixels already in the buffer are copied into a window-sized bitmap,
                        ' the geometry is drawn over them, and the result is written back. This
                        ' keeps earlier drawings in the same area.
                        success = CopyValuesToBitmap(va, eBitMap, startColumn * 4)

                        If success Then success = DrawLineGeometry(kmlLineGeometry, eBitMap.Bitmap)
                        If success Then success = StoreValues(va, eBitMap, startColumn * 4)

                    End Using
                End Using
            Catch ex As Exception
                ' Any exception becomes False and stops DrawGeometries. This includes a style name
                ' missing from the pen and brush dictionaries.
                success = False
            End Try

            Return success


        Else
            Return True
        End If

    End Function

    Private Function CopyValuesToBitmap(va As MemoryMappedFiles.MemoryMappedViewAccessor, bad As EditableBitmap, rowOffSetInViewAccessor As Int64) As Boolean
        If va IsNot Nothing And bad IsNot Nothing Then
            Dim currentRowOffSetViewaccessor As Int64 = rowOffSetInViewAccessor
            Dim currentOffSetInBitmap As Int32 = 0
            ' This starts as False, so a bitmap of zero height reports failure.
            Dim success As Boolean = False
            'elaborate... :-(
            bad.BeginWrite()

            ' Rows are copied one at a time because a bitmap row is Width times 4 bytes, while the
            ' next map row begins a full map width further in the view. The first failed row ends
            ' the copy.
            For i = 0 To bad.Bitmap.Height - 1
                success = ReadRowBytes(va, currentRowOffSetViewaccessor, bad.Values, currentOffSetInBitmap, bad.Bitmap.Width * 4)
                If success Then
                    currentRowOffSetViewaccessor += _pixelsOfMapPerDimension * 4
                    currentOffSetInBitmap += bad.Bitmap.Width * 4
                Else
                    Exit For
                End If
            Next

            bad.EndWrite()

            Return success
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Mirrors CopyValuesToBitmap: each bitmap row is written back to the place in the view it was
    ''' read from, under BeginRead and EndRead, stopping at the first failed row.
    ''' </summary>
    Private Function StoreValues(va As MemoryMappedFiles.MemoryMappedViewAccessor, bad As EditableBitmap, rowOffSetInViewAccessor As Int64) As Boolean
        If va IsNot Nothing And bad IsNot Nothing Then
            Dim currentRowOffSetViewaccessor As Int64 = rowOffSetInViewAccessor
            Dim currentOffSetInBitmap As Int32 = 0
            Dim success As Boolean = False
            'elaborate... :-(
            bad.BeginRead()

            For i = 0 To bad.Bitmap.Height - 1
                success = WriteRowBytes(va, currentRowOffSetViewaccessor, bad.Values, currentOffSetInBitmap, bad.Bitmap.Width * 4)
                If success Then
                    currentRowOffSetViewaccessor += _pixelsOfMapPerDimension * 4
                    currentOffSetInBitmap += bad.Bitmap.Width * 4
                Else
                    Exit For
                End If
            Next

            bad.EndRead()

            Return success
        Else
            Return False
        End If

    End Function


    Private Function DrawLineGeometry(kmlLineGeometry As KMLLineGeometry, bmp As Bitmap) As Boolean
        If (kmlLineGeometry IsNot Nothing) And (bmp IsNot Nothing) Then

            ' IsPolygon chooses between a filled closed shape and an open polyline.
            If kmlLineGeometry.IsPolygon Then
                Return DrawPolygon(kmlLineGeometry, bmp)
            Else
                Return DrawLines(kmlLineGeometry, bmp)
            End If
        Else
            Return False
        End If



    End Function

    Private Function DrawPolygon(polygon As KMLLineGeometry, bmp As Bitmap) As Boolean
        If polygon?.IsPolygon Then

            Dim pointsToDraw As PointF() = GetPointsToDraw(polygon, bmp)

            ' These lookups throw for an unknown style name. They sit outside the Try below, so
            ' the exception reaches the caller's handler.
            Dim linePen As Pen = _linePens(polygon._kmlStyle.Name)
            Dim outerLinePen As Pen = _outerLinePens(polygon._kmlStyle.Name)
            Dim fillBrush As Brush = _fillBrushes(polygon._kmlStyle.Name)


            If (pointsToDraw?.Length > 1) AndAlso ((linePen IsNot Nothing) Or (fillBrush IsNot Nothing)) Then


                Try

                    Using g As Graphics = Graphics.FromImage(bmp)

                        ' The fill is drawn first, then the outer outline when its width is
                        ' positive, then the main outline on top.
                        If fillBrush IsNot Nothing Then
                            g.FillPolygon(fillBrush, pointsToDraw)
                        End If

                        If (outerLinePen IsNot Nothing) And (polygon._kmlStyle._kmlLineStyle.OuterWidth > 0) Then
                            g.DrawPolygon(outerLinePen, pointsToDraw)
                        End If

                        If linePen IsNot Nothing Then
                            g.DrawPolygon(linePen, pointsToDraw)
                        End If
                        ' Returning inside Using still disposes the Graphics. An exception while
                        ' drawing falls through to False.
                        Return True

                    End Using

                Catch

                End Try

            End If

        End If
        Return False
    End Function

    Private Function DrawLines(kmlLine As KMLLineGeometry, bmp As Bitmap) As Boolean
        If (kmlLine IsNot Nothing) And (bmp IsNot Nothing) Then
            Dim pointsToDraw As PointF() = GetPointsToDraw(kmlLine, bmp)
            Dim outerLinePen As Pen = _outerLinePens(kmlLine._kmlStyle.Name)
            Dim linePen As Pen = _linePens(kmlLine._kmlStyle.Name)

            ' A polyline needs at least two points and a line pen. The outer pen is drawn first so
            ' the main line lies on top of it.
            If (pointsToDraw?.Length > 1) AndAlso (linePen IsNot Nothing) Then


                Try

                    Using g As Graphics = Graphics.FromImage(bmp)

                        If (outerLinePen IsNot Nothing) And (kmlLine._kmlStyle._kmlLineStyle.OuterWidth > 0) Then
                            g.DrawLines(outerLinePen, pointsToDraw)
                        End If

                        If linePen IsNot Nothing Then
                            g.DrawLines(linePen, pointsToDraw)
                        End If
                        Return True

                    End Using

                Catch

                End Try

            End If

        End If

        Return False

    End Function

    ''' <summary>
    ''' Points are placed relative to the geometry's own bounding box and stretched to the bitmap's
    ''' size, with Y growing as northing falls. Example: a box spanning easting 1,000 to 1,200 on a
    ''' 20-pixel-wide bitmap puts easting 1,100 at X 10.
    ''' </summary>
    Private Function GetPointsToDraw(polygon As KMLLineGeometry, bmp As Bitmap) As PointF()
        If polygon?.Points?.Length > 1 Then
            Dim newPoints(polygon.Points.Length - 1) As PointF
            For i = 0 To polygon.Points.Length - 1
                newPoints(i).X = bmp.Width * (polygon.Points(i).UTMEasting - polygon.BoundingBox.UpperLeft.UTMEasting) / (polygon.BoundingBox.LowerRight.UTMEasting - polygon.BoundingBox.UpperLeft.UTMEasting)
                newPoints(i).Y = bmp.Height * (polygon.BoundingBox.UpperLeft.UTMNorthing - polygon.Points(i).UTMNorthing) / (polygon.BoundingBox.UpperLeft.UTMNorthing - polygon.BoundingBox.LowerRight.UTMNorthing)
            Next

            Return newPoints
        Else
            Return Nothing
        End If

    End Function

    Private Shared Function ReadRowBytes(va As MemoryMappedFiles.MemoryMappedViewAccessor, offSetInViewAccessor As Int64, bmpData As Byte(), offSetInBitMap As Int32, length As Int32) As Boolean

        ' Reads that would overrun bmpData are refused. Success needs the full length, since
        ' ReadArray returns how many elements it actually read.
        If va?.CanRead AndAlso (bmpData?.Length >= offSetInBitMap + length) Then

            Dim number As Integer = va.ReadArray(offSetInViewAccessor, bmpData, offSetInBitMap, length)
            Return (number = length)
        End If
        Return False

    End Function

    Private Shared Function WriteRowBytes(va As MemoryMappedFiles.MemoryMappedViewAccessor, offSetInViewAccessor As Int64, bmpData As Byte(), offSetInBitMap As Int32, length As Int32) As Boolean

        ' WriteArray reports no count, so True only means the bounds check passed and no exception
        ' was thrown.
        If va?.CanWrite AndAlso (bmpData?.Length >= offSetInBitMap + length) Then
            va.WriteArray(offSetInViewAccessor, bmpData, offSetInBitMap, length)

            Return True
        End If
        Return False


    End Function

    ''' <summary>
    ''' Returns a read-write view over whole map rows startRow through endingRow, with offsets
    ''' computed as in DrawLineGeometry. It returns Nothing for a bad range or a failed creation,
    ''' and the caller owns and must dispose the result.
    ''' </summary>
    Protected Function GetViewAccessor(startRow As Int64, endingRow As Int64) As System.IO.MemoryMappedFiles.MemoryMappedViewAccessor
        If startRow >= 0 And endingRow >= startRow Then
            Try
                Dim startInViewAccessor As Int64 = startRow * _pixelsOfMapPerDimension * 4
                Dim endInViewAccessor As Int64 = (endingRow + 1) * _pixelsOfMapPerDimension * 4 - 1
                Return _tmpFile.CreateViewAccessor(startInViewAccessor, endInViewAccessor - startInViewAccessor + 1, MemoryMappedFiles.MemoryMappedFileAccess.ReadWrite)
            Catch ex As Exception

            End Try
        End If
        Return Nothing
    End Function

    Protected Function IsObjectWithinBoundingBox(value As IBoundingBox(Of VectorLayerPoint)) As Boolean
        ' A box passes only if it is in the same UTM zone as the map's lower-left corner and lies
        ' entirely inside the map area. Partly overlapping boxes are rejected.
        If value IsNot Nothing AndAlso value.LowerLeft.UTMZone = _boundingBox.LowerLeft.UTMZone And
                                              value.LowerLeft.UTMEasting >= _boundingBox.LowerLeft.UTMEasting And
                                              value.LowerLeft.UTMNorthing >= _boundingBox.LowerLeft.UTMNorthing And
                                              value.UpperRight.UTMEasting <= _boundingBox.UpperRight.UTMEasting And
                                              value.UpperRight.UTMNorthing <= _boundingBox.UpperRight.UTMNorthing Then Return True

        Return False
    End Function

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Releases the mapped buffer and every pen and brush once; later calls do nothing.
        If Not disposedValue Then
            If disposing Then
                If _tmpFile IsNot Nothing Then _tmpFile.Dispose()
                For Each p As Pen In _linePens.Values
                    p.Dispose()
                Next
                For Each p As Pen In _outerLinePens.Values
                    p.Dispose()
                Next
                For Each b As Brush In _fillBrushes.Values
                    b.Dispose()
                Next
            End If
        End If
        disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in 'Dispose(disposing As Boolean)' method
        Dispose(True)
    End Sub
End Class
