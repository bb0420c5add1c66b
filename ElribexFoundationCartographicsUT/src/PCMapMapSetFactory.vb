Imports Elribex.Foundation.Drawing.PcMap
Imports Elribex.Foundation.Cartographics.Peano

Partial Public Class PCMapMapSetFactory
    Implements IPcMapMapSetFactory


    ''' <summary>
    ''' Edge length of one tile in pixels; it scales the square extent in GetActualUTMBoundingBox
    ''' and is handed to every MapTileFactory.
    ''' </summary>
    Private Const pixelsPerTileDimension As Integer = 256

    ''' <summary>
    ''' The requested area, kept in both coordinate systems; the setters always update both boxes
    ''' together so they describe the same area.
    ''' </summary>
    Protected _geodeticBoundingBox As New BoundingBox(Of CoordinateTransformation.GeodeticPoint)
    Protected _utmBoundingBox As New BoundingBox(Of CoordinateTransformation.PlanePoint)
    ''' <summary>
    ''' The computed square extent actually produced, derived from the requested UTM box and
    ''' LowestPeanoPrecision; it stays at its previous value until charts and a valid UTM box are
    ''' both present.
    ''' </summary>
    Protected _actualGeodeticBoundingBox As New BoundingBox(Of CoordinateTransformation.GeodeticPoint)
    Protected _actualUTMBoundingBox As New BoundingBox(Of CoordinateTransformation.PlanePoint)
    ''' <summary>
    ''' Charts keyed by precision; the key range decides LowestPeanoPrecision and
    ''' HighestPeanoPrecision and so the size of the actual extent.
    ''' </summary>
    Protected _selectedCharts As New Dictionary(Of PrecisionOfPeano, PcMap.Chart)
    ''' <summary>
    ''' Default zone used when a geodetic box is converted to UTM.
    ''' </summary>
    Protected _zone As Int16 = 32
    ''' <summary>
    ''' Holds the numerically largest chart key, while _highestPeanoPrecision holds the smallest;
    ''' keys {3, 4, 5} give 5 and 3.
    ''' </summary>
    Protected _lowestPeanoPrecision As PrecisionOfPeano
    Protected _highestPeanoPrecision As PrecisionOfPeano

    ''' <summary>
    ''' A short textual designation of the map set or <seecref=”Empty”/> or Nothing.
    ''' </summary>
    Public Property Name As String Implements IMapSetFactory.Name

    ''' <summary>
    '''  A longer description of the map set or <seecref=”Empty”/> or Nothing.
    ''' </summary>
    Public Property Description As String
    ''' <summary>
    ''' Numeric value of type Int16.
    ''' </summary>
    Public Property Zone As Int16 Implements IMapSetFactory.Zone
        Get
            Return _zone
        End Get
        Set(Value As Int16)
            _zone = Value
            ' A zone change reprojects the current geodetic box into the new zone and recomputes
            ' the actual boxes; an invalid geodetic box is left alone without throwing.
            If BoundingBoxAssistant.IsValidGeodeticBoundingBox(GeodeticBoundingBox) Then Call SetGeodeticBoundingBox(GeodeticBoundingBox)
        End Set
    End Property

    ''' <summary>
    ''' A bounding box in geodetic coordinates.
    ''' </summary>
    Public Property GeodeticBoundingBox As IBoundingBox(Of CoordinateTransformation.GeodeticPoint) Implements IMapSetFactory.GeodeticBoundingBox
        Get
            Return _geodeticBoundingBox
        End Get
        Set(Value As IBoundingBox(Of CoordinateTransformation.GeodeticPoint))
            ' Invalid boxes make SetGeodeticBoundingBox throw ArgumentException, and the UTM box
            ' and actual boxes are rederived from a valid one.
            Call SetGeodeticBoundingBox(Value)
        End Set
    End Property

    ''' <summary>
    ''' A bounding box in UTM coordinates in meters.
    ''' </summary>
    Public Property UTMBoundingBox As IBoundingBox(Of CoordinateTransformation.PlanePoint) Implements IMapSetFactory.UTMBoundingBox

        Get
            Return _utmBoundingBox
        End Get
        Set(Value As IBoundingBox(Of CoordinateTransformation.PlanePoint))
            Call SetUTMBoundingBox(Value)
        End Set
    End Property
    ''' <summary>
    ''' The calculated bounding box in geodetic coordinates which exactly confines the exact size of the map to be produced.
    ''' </summary>
    Public Property ActualGeodeticBoundingBox As IBoundingBox(Of CoordinateTransformation.GeodeticPoint)
        Get
            Return _actualGeodeticBoundingBox
        End Get
        Protected Set(Value As IBoundingBox(Of CoordinateTransformation.GeodeticPoint))
            ' Only the concrete BoundingBox type is stored; Nothing or any other IBoundingBox
            ' implementation throws ArgumentException.
            If Value IsNot Nothing AndAlso TypeOf Value Is BoundingBox(Of CoordinateTransformation.GeodeticPoint) Then _
                _actualGeodeticBoundingBox = CType(Value, BoundingBox(Of CoordinateTransformation.GeodeticPoint)) Else _
                    Throw New ArgumentException()
        End Set
    End Property

    ''' <summary>
    ''' The calculated bounding box in UTM coordinates which exactly confines the exact size of the map to be produced.
    ''' </summary>
    Public Property ActualUTMBoundingBox As IBoundingBox(Of CoordinateTransformation.PlanePoint)
        Get
            Return _actualUTMBoundingBox
        End Get
        Protected Set(Value As IBoundingBox(Of CoordinateTransformation.PlanePoint))
            If Value IsNot Nothing AndAlso TypeOf Value Is BoundingBox(Of CoordinateTransformation.PlanePoint) Then _
                _actualUTMBoundingBox = CType(Value, BoundingBox(Of CoordinateTransformation.PlanePoint)) Else _
                    Throw New ArgumentException()
        End Set
    End Property
    ''' <summary>
    ''' The lowest precision of Peano of all charts which shall be included in the mapset.
    ''' </summary>
    Public Property LowestPeanoPrecision As PrecisionOfPeano
        Get
            Return _lowestPeanoPrecision
        End Get
        Protected Set(Value As PrecisionOfPeano)
            _lowestPeanoPrecision = Value
        End Set
    End Property

    ''' <summary>
    ''' The highest precision of Peano of all charts which shall be included in the mapset.
    ''' </summary>
    Public Property HighestPeanoPrecision As PrecisionOfPeano
        Get
            Return _highestPeanoPrecision
        End Get
        Protected Set(Value As PrecisionOfPeano)
            _highestPeanoPrecision = Value
        End Set
    End Property

    ''' <summary>
    ''' A read only dictionary of Peanomaps as value and their corresponding precision of Peano as key.
    ''' </summary>
    Public Property SelectedCharts As IReadOnlyDictionary(Of PrecisionOfPeano, PcMap.Chart) Implements IPcMapMapSetFactory.SelectedCharts
        Get
            Return _selectedCharts
        End Get
        Set(Value As IReadOnlyDictionary(Of PrecisionOfPeano, PcMap.Chart))
            If Value IsNot Nothing Then
                ' Copying into a new Dictionary keeps later changes to the caller's dictionary out
                ' of this factory; the new key range then resizes the actual boxes.
                _selectedCharts = Value.ToDictionary(Function(itm) itm.Key, Function(itm) itm.Value)
                Call SetActualBoundingBoxesAndPrecision()
            Else
                ' Clearing the charts leaves the actual boxes and precisions as they were, but
                ' IsValid then reports False because no charts remain.
                _selectedCharts = New Dictionary(Of PrecisionOfPeano, PcMap.Chart)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The path to the source directory containing the source files.
    ''' </summary>
    Public Property SourceDirectory As String

    ''' <summary>
    ''' The path to the output directory into which the results shall be written.
    ''' </summary>
    Public Property OutputDirectory As String Implements IMapSetFactory.OutputDirectory

    ''' <summary>
    ''' Indicates whether all source files to start with have been opened and no error was thrown in doing so or not.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean Implements IMapSetFactory.IsValid
        Get
            ' Computed on every read, including directory existence checks, so the result can
            ' change as the file system changes.
            Return AllValuesValid()
        End Get
    End Property

    Public Sub New(Optional mapSetName As String = Nothing, _
                   Optional mapSetDescription As String = Nothing, _
                   Optional selectedCharts As IReadOnlyDictionary(Of PrecisionOfPeano, PcMap.Chart) = Nothing, _
                   Optional pathToSourceDirectory As String = Nothing, _
                   Optional pathToOutputDirectory As String = Nothing, _
                   Optional geodeticBB As BoundingBox(Of CoordinateTransformation.GeodeticPoint) = Nothing, _
                   Optional utmBB As BoundingBox(Of CoordinateTransformation.PlanePoint) = Nothing)

        Name = mapSetName
        Description = mapSetDescription
        SourceDirectory = pathToSourceDirectory
        OutputDirectory = pathToOutputDirectory

        ' Charts are stored without recomputing the actual boxes here; the bounding box setters
        ' below do that once the area is known.
        If selectedCharts IsNot Nothing Then _
           _selectedCharts = selectedCharts.ToDictionary(Function(itm) itm.Key, Function(itm) itm.Value)

        ' When both boxes are passed, the UTM box wins and the geodetic one is rederived from it.
        If geodeticBB IsNot Nothing And utmBB Is Nothing Then Call SetGeodeticBoundingBox(geodeticBB)
        If utmBB IsNot Nothing Then Call SetUTMBoundingBox(utmBB)
    End Sub

    Protected Sub SetGeodeticBoundingBox(value As IBoundingBox(Of CoordinateTransformation.GeodeticPoint))
        If BoundingBoxAssistant.IsValidGeodeticBoundingBox(value) Then
            ' A new BoundingBox is stored instead of the caller's instance, and the UTM box is
            ' projected using the current Zone.
            _geodeticBoundingBox = New BoundingBox(Of CoordinateTransformation.GeodeticPoint)(value)
            _utmBoundingBox = BoundingBoxAssistant.GetUTMBoundingBox(value, Zone)
            Call SetActualBoundingBoxesAndPrecision()
        Else
            Throw New ArgumentException()
        End If

    End Sub

    Protected Sub SetUTMBoundingBox(value As IBoundingBox(Of CoordinateTransformation.PlanePoint))
        If BoundingBoxAssistant.IsValidUTMBoundingBox(value) Then
            ' The geodetic box is derived from the UTM box, so the Zone property is not consulted
            ' on this path.
            _geodeticBoundingBox = BoundingBoxAssistant.GetGeodeticBoundingBox(value)
            _utmBoundingBox = New BoundingBox(Of CoordinateTransformation.PlanePoint)(value)
            Call SetActualBoundingBoxesAndPrecision()
        Else
            Throw New ArgumentException()
        End If

    End Sub

    Protected Sub SetActualBoundingBoxesAndPrecision()

        ' Without charts or with an invalid UTM box, precisions and actual boxes keep their
        ' earlier values.
        If _selectedCharts?.Any() And BoundingBoxAssistant.IsValidUTMBoundingBox(UTMBoundingBox) Then
            LowestPeanoPrecision = _selectedCharts.Keys.Max()
            HighestPeanoPrecision = _selectedCharts.Keys.Min()

            Dim actualUTMBB = GetActualUTMBoundingBox()

            ' An invalid computed extent comes back as Nothing and leaves the previous actual
            ' boxes in place.
            If actualUTMBB IsNot Nothing Then
                ActualUTMBoundingBox = actualUTMBB
                ActualGeodeticBoundingBox = BoundingBoxAssistant.GetGeodeticBoundingBox(actualUTMBB)
            End If

        End If

    End Sub

    ''' <summary>
    ''' True only when the name is non-empty, source and output folders exist and differ, both
    ''' actual boxes are valid, and the chart keys form an unbroken run from LowestPeanoPrecision
    ''' down to HighestPeanoPrecision; keys {3, 5} fail because the loop from 5 to 3 finds no chart
    ''' for 4.
    ''' </summary>
    Protected Function AllValuesValid() As Boolean
        If Not String.IsNullOrEmpty(Name) And _
            AreSourceAndOutputFolderValid(SourceDirectory, OutputDirectory) _
            Then
            Dim isGeodBBValid = BoundingBoxAssistant.IsValidGeodeticBoundingBox(ActualGeodeticBoundingBox)
            Dim isUTMBBValid = BoundingBoxAssistant.IsValidUTMBoundingBox(ActualUTMBoundingBox)
            If isGeodBBValid AndAlso isUTMBBValid Then
                If _selectedCharts?.Any() = True Then
                    For currentKey As PrecisionOfPeano = LowestPeanoPrecision To HighestPeanoPrecision Step -1
                        If Not _selectedCharts.ContainsKey(currentKey) Then _
                            Return False
                    Next
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    Public Function WritePeanoMapSet(cancellationToken As Threading.CancellationToken?, Optional lowestZoom As Integer = 0, _
                                     Optional createTiles As Boolean = False, _
                                     Optional progressProvider As IProgress(Of Integer) = Nothing, _
                                     Optional maxNumberOfTasks As Integer = 4) _
                                 As Boolean Implements IMapSetFactory.WritePeanoMapSet
        ' Nothing is built when there are no charts, the configuration is invalid, or cancellation
        ' was already requested.
        If SelectedCharts?.Any() And IsValid And _
            (cancellationToken Is Nothing OrElse Not cancellationToken.Value.IsCancellationRequested) Then
            Dim newmapSet = GetPeanoMapSet(lowestZoom)
            ' A map set without maps yields False and nothing is written.
            If newmapSet?.Maps?.Any() Then
                Dim isWritingSuccessful As Boolean = False

                ' Cancellation is checked again before writing; if it was requested,
                ' isWritingSuccessful stays False, no tiles are made and the method returns False.
                If cancellationToken Is Nothing OrElse Not cancellationToken.Value.IsCancellationRequested Then
                    isWritingSuccessful = MapSetSerializer.WritePeanoMapSet(OutputDirectory, newmapSet)
                End If

                ' Collects per-map results from the parallel loop without locking; its Count also
                ' drives the progress figure.
                Dim bagSuccessWriting As New Collections.Concurrent.ConcurrentBag(Of Boolean)

                ' Tiles are made only on request and only after the map set file was written.
                If createTiles And isWritingSuccessful Then

                    Dim para As New ParallelOptions()
                    ' Caps how many tile factories run at once.
                    para.MaxDegreeOfParallelism = maxNumberOfTasks


                    Parallel.ForEach(newmapSet.MapsForProduction, para, Sub(nm)
                                                                            If nm IsNot Nothing AndAlso _
                                                                               cancellationToken Is Nothing OrElse _
                                                                               Not cancellationToken.Value.IsCancellationRequested And isWritingSuccessful _
                                                                               Then



                                                                                ' Each map gets its own factory and its own
                                                                                ' BoundingBox object built from
                                                                                ' ActualUTMBoundingBox, so parallel factories do not
                                                                                ' share one box instance.
                                                                                Dim newTileFactory = New MapTileFactory(nm, New BoundingBox(Of CoordinateTransformation.PlanePoint)( _
                                                                                                                        ActualUTMBoundingBox), pixelsPerTileDimension, SourceDirectory, OutputDirectory)

                                                                                ' The token is also passed into Start.
                                                                                Dim success = newTileFactory.Start(cancellationToken)
                                                                                bagSuccessWriting.Add(success)


                                                                                ' Progress is finished maps times 100 over all maps,
                                                                                ' floored; 3 of 8 gives floor(37.5) = 37.
                                                                                ' MapsForProduction is counted again on each report.
                                                                                progressProvider?.Report(CInt(Math.Floor((100 * bagSuccessWriting.Count) / newmapSet.MapsForProduction.Count())))

                                                                            End If

                                                                        End Sub)

                End If
                ' With no tile run the bag is empty and All returns True, so the result then
                ' equals isWritingSuccessful; otherwise every tile run must have succeeded.
                Return isWritingSuccessful AndAlso bagSuccessWriting.All(Function(written) written)
            End If
        End If
        Return False

    End Function


    ''' <summary>
    ''' Builds a square UTM extent centred on the requested box, with side 2^LowestPeanoPrecision ×
    ''' 1000 × 256 metres; LowestPeanoPrecision 1 gives a 512,000 m side, corners 256,000 m from the
    ''' centre. Returns Nothing when the requested or resulting box is invalid.
    ''' </summary>
    Protected Function GetActualUTMBoundingBox() As BoundingBox(Of CoordinateTransformation.PlanePoint)
        If BoundingBoxAssistant.IsValidUTMBoundingBox(UTMBoundingBox) Then

            ' The western edge is the smaller of the two left-hand eastings, and the southern edge
            ' is the smaller of the two lower northings, so the centre still works for a box that
            ' is not axis-aligned.
            Dim lowerLeftEasting = If(UTMBoundingBox.LowerLeft.Easting < UTMBoundingBox.UpperLeft.Easting, _
                                      UTMBoundingBox.LowerLeft.Easting, _
                                      UTMBoundingBox.UpperLeft.Easting)

            Dim lowerLeftnorthing = If(UTMBoundingBox.LowerLeft.Northing < UTMBoundingBox.LowerRight.Northing, _
                                       UTMBoundingBox.LowerLeft.Northing, _
                                       UTMBoundingBox.LowerRight.Northing)

            Dim maxEastingDistance = BoundingBoxAssistant.GetMaxEastingDistance(UTMBoundingBox)
            Dim maxNorthingDistance = BoundingBoxAssistant.GetMaxNorthingDistance(UTMBoundingBox)

            ' The VB ^ operator returns Double, so the side length is a floating-point number of
            ' metres.
            Dim dimensionOfAreaToCoverMeter = (2 ^ LowestPeanoPrecision) * 1000 * pixelsPerTileDimension
            Dim tileSizeHalfMeter As Double = dimensionOfAreaToCoverMeter / 2.0
            Dim middleEasting = lowerLeftEasting + maxEastingDistance / 2
            Dim middleNorthing = lowerLeftnorthing + maxNorthingDistance / 2

            Dim lowerLeft = New CoordinateTransformation.PlanePoint
            Dim lowerRight = New CoordinateTransformation.PlanePoint
            Dim upperRight = New CoordinateTransformation.PlanePoint
            Dim upperLeft = New CoordinateTransformation.PlanePoint

            ' Every corner takes the zone of the requested lower-left corner.
            lowerLeft.Zone = UTMBoundingBox.LowerLeft.Zone
            lowerLeft.Easting = middleEasting - tileSizeHalfMeter
            lowerLeft.Northing = middleNorthing - tileSizeHalfMeter

            lowerRight.Zone = UTMBoundingBox.LowerLeft.Zone
            lowerRight.Easting = middleEasting + tileSizeHalfMeter
            lowerRight.Northing = middleNorthing - tileSizeHalfMeter

            upperRight.Zone = UTMBoundingBox.LowerLeft.Zone
            upperRight.Easting = middleEasting + tileSizeHalfMeter
            upperRight.Northing = middleNorthing + tileSizeHalfMeter

            upperLeft.Zone = UTMBoundingBox.LowerLeft.Zone
            upperLeft.Easting = middleEasting - tileSizeHalfMeter
            upperLeft.Northing = middleNorthing + tileSizeHalfMeter

            Dim newUTMBoundingBox = New BoundingBox(Of CoordinateTransformation.PlanePoint)(lowerLeft, lowerRight, upperRight, upperLeft)

            If BoundingBoxAssistant.IsValidUTMBoundingBox(newUTMBoundingBox) Then _
                Return newUTMBoundingBox


        End If
        Return Nothing
    End Function


    Protected Shared Function IsValidDirectoryPath(pathToDirectory As String) As Boolean
        ' Empty or Nothing paths are rejected before the file system is queried.
        Return Not String.IsNullOrEmpty(pathToDirectory) AndAlso IO.Directory.Exists(pathToDirectory)
    End Function

    Protected Shared Function AreSourceAndOutputFolderValid(pathToSourceFolder As String, pathToOutputFolder As String) _
                                                    As Boolean


        ' Both folders must exist, and the two path strings must differ after conversion to lower
        ' case.
        Return IsValidDirectoryPath(pathToSourceFolder) _
              And IsValidDirectoryPath(pathToOutputFolder) AndAlso
              Not pathToSourceFolder.ToLower() = pathToOutputFolder.ToLower()

    End Function


End Class
