Imports System.IO
Imports Elribex.Foundation.Cartographics.Peano
Imports Elribex.Foundation.Cartographics.UTMPeanoMap
Imports Elribex.Foundation.Drawing.PcMap.PcMap
Imports Xunit

''' <summary>
''' Each test gets its own temporary root, and every set file is written into it or into folders
''' below it.
''' </summary>
Public Class SerializationTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())

    Public Sub New()
        Directory.CreateDirectory(root)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(root, True)
    End Sub

    ''' <summary>
    ''' This builds a 4 km square in zone 32 from (west, 5000000) to (west + 4000, 5004000), with
    ''' one map at P15_625m and zoom 0. For example, west 500000 gives the upper-right corner
    ''' (504000, 5004000) that is asserted below.
    ''' </summary>
    Private Function NewMapSet(name As String, west As Double, tags As String()) As MapSet
        Return New MapSet() With {.Name = name, .ID = Guid.NewGuid(), .Zone = 32, .LowestZoomLevel = 0,
                                  .LowestPeanoPrecision = PrecisionOfPeano.P15_625m, .PixelsPerTileDimension = 256,
                                  .BoundingBox = BoundingBoxTests.UTMBox(32, west, 5000000, west + 4000, 5004000),
                                  .Maps = New List(Of IMap) From {New Map() With {.PeanoPrecision = PrecisionOfPeano.P15_625m, .ZoomLevel = 0}},
                                  .Tags = New List(Of String)(tags)}
    End Function

    <Fact>
    Public Sub MapSet_SavedAndReadBack()
        Dim saved As MapSet = NewMapSet("Set", 500000, {"topo"})
        ' The file name is the set's name plus .pmsx, written into the given folder.
        Assert.True(MapSetSerializer.WritePeanoMapSet(root, saved))

        Dim read As MapSet = MapSetSerializer.Deserialize(Path.Combine(root, "Set.pmsx"))
        Assert.Equal("Set", read.Name)
        Assert.Equal(saved.ID, read.ID)
        Assert.Equal(32S, read.Zone)
        Assert.Equal(PrecisionOfPeano.P15_625m, read.LowestPeanoPrecision)
        Assert.Equal(504000.0, read.BoundingBox.UpperRight.UTMEasting)
        Assert.Equal(5004000.0, read.BoundingBox.UpperRight.UTMNorthing)
        ' With only zoom level 0 and 256-pixel tiles, this equals the width of one tile.
        Assert.Equal(256.0, read.PixelsPerDimensionOnHighestZoomLevel)
        Assert.Equal({"topo"}, read.Tags)
        ' Production maps are not restored from the file.
        Assert.Null(read.MapsForProduction)
    End Sub

    <Fact>
    Public Sub DataLayerSet_BuiltFromMapSetSavedAndReadBack()
        ' The layer set is derived from the map set and named Layers, so it is written as
        ' Layers.plsx in root.
        Dim factory As New TestLayerSetFactory(NewMapSet("Set", 500000, {}), "Layers", root)
        Assert.True(factory.IsValid)
        Dim layerSet As DataLayerSet = factory.GetDataLayerSet()
        ' The single layer takes the map set's precision.
        Assert.Equal(PrecisionOfPeano.P15_625m, Assert.Single(layerSet.Layers).PeanoPrecision)
        Assert.True(DataLayerSetSerializer.WriteDataLayerSet(root, layerSet))

        Dim read As DataLayerSet = DataLayerSetSerializer.Deserialize(Path.Combine(root, "Layers.plsx"))
        Assert.Equal("Layers", read.Name)
        Assert.Equal(layerSet.ID, read.ID)
        ' Here the zone is compared with the Integer 32, while the map set test uses the Short
        ' 32S.
        Assert.Equal(32, read.Zone)
        Assert.Equal(0, Assert.Single(read.Layers).ZoomLevel)
        Assert.Equal(500000.0, read.BoundingBox.LowerLeft.UTMEasting)
    End Sub

    <Fact>
    Public Sub Serializers_RejectMissingNameOrFile()
        ' A MapSet with no name is refused.
        Assert.False(MapSetSerializer.WritePeanoMapSet(root, New MapSet()))
        ' A folder that does not exist is not created. The write fails instead.
        Assert.False(MapSetSerializer.WritePeanoMapSet(Path.Combine(root, "missing"), NewMapSet("Set", 500000, {})))
        ' A missing file gives Nothing rather than an exception, for both serializers.
        Assert.Null(MapSetSerializer.Deserialize(Path.Combine(root, "missing.pmsx")))
        Assert.Null(DataLayerSetSerializer.Deserialize(Path.Combine(root, "missing.plsx")))
    End Sub

    <Fact>
    Public Sub BestMapSet_ChosenForSelection()
        ' Each set goes into its own subfolder of root, and the search below has to find them
        ' there. The west edges 495000, 502000 and 503500 give boxes that overlap the selection
        ' differently.
        For Each entry In {("A", 495000.0, "topo"), ("B", 502000.0, "topo"), ("C", 503500.0, "photo")}
            Dim folder As String = Path.Combine(root, entry.Item1)
            Directory.CreateDirectory(folder)
            MapSetSerializer.WritePeanoMapSet(folder, NewMapSet(entry.Item1, entry.Item2, {entry.Item3}))
        Next
        ' The selection is a 2 km square. B overlaps it on 2000 m by 2000 m of its 16 km², which
        ' is 1/4. C overlaps it on 1500 m by 2000 m, which is 3/16.
        Dim selection = BoundingBoxTests.UTMBox(32, 503000, 5001000, 505000, 5003000)
        Dim factory As New MapControlContentFactory()

        ' Share of each set covered by the selection: A none, B 1/4, C 3/16; a matching tag adds one.
        Assert.EndsWith(Path.Combine("B", "B.pmsx"), factory.GetBestMap(selection, root))
        ' With the tag, C scores 3/16 + 1, which beats B's 1/4.
        Assert.EndsWith(Path.Combine("C", "C.pmsx"), factory.GetBestMap(selection, root, tag:="photo"))
        ' A shares nothing with the selection and is left out, so only B and C are listed.
        Assert.Equal(2, factory.GetMapSetList(selection, root).Count)
        ' A selection in zone 33 matches no set, and the empty string is returned.
        Assert.Equal("", factory.GetBestMap(BoundingBoxTests.UTMBox(33, 503000, 5001000, 505000, 5003000), root))
    End Sub

    ''' <summary>The smallest concrete layer-set factory: it writes nothing itself.</summary>
    Private Class TestLayerSetFactory
        Inherits LayerSetFactoryBase
        Public Sub New(mapSet As MapSet, name As String, output As String)
            MyBase.New(mapSet, name, output)
        End Sub
        ''' <summary>
        ''' Only GetDataLayerSet is used by the tests, so writing simply reports failure.
        ''' </summary>
        Public Overrides Function WriteDataLayerSet(cancellationToken As Threading.CancellationToken?, Optional createTiles As Boolean = False, Optional progressProvider As IProgress(Of Integer) = Nothing) As Boolean
            Return False
        End Function
    End Class

End Class
