' Abstract base for factories that turn a MapSet into a data layer set. The constructor requires a
' MapSet and keeps it read-only. Zone, BoundingBox and both Peano precisions are read live from
' that MapSet, while Name and OutputDirectory stay settable afterwards. IsValid re-runs the
' overridable AllValuesValid on every read. Derived classes must supply WriteDataLayerSet and may
' replace GetDataLayerSet.
Imports System.IO
Imports Elribex.Foundation.Cartographics.Peano

''' <summary>
''' Provides a basic structure for a concrete factory that produces instances of ILayerSet. It contains common methods and properties.
''' </summary>
''' <remarks>
''' Validity criteria for being a valid layer set:
''' 1. Name is set
''' 2. Output Directory is set
''' 3. Output Directory path points to existing directory.
''' </remarks>
Partial Public MustInherit Class LayerSetFactoryBase
    Implements ILayerSetFactory

    ''' <summary>
    ''' Matches the 256-pixel default tile size of the DataLayerSet constructor.
    ''' </summary>
    Protected Const pixelsPerTileDimension As Integer = 256

    ''' <summary>
    ''' Assigned only in the constructor and never Nothing afterwards. Zone, BoundingBox and the
    ''' precision properties read from it on each access.
    ''' </summary>
    Protected ReadOnly mapSet As MapSet
    Property Name As String Implements ILayerSetFactory.Name
    ReadOnly Property Zone As Short Implements ILayerSetFactory.Zone
        Get
            Return mapSet.Zone
        End Get
    End Property
    ReadOnly Property BoundingBox As BoundingBox(Of VectorLayerPoint) Implements ILayerSetFactory.BoundingBox
        Get
            Return mapSet.BoundingBox
        End Get
    End Property
    ReadOnly Property LowestPeanoPrecision As PrecisionOfPeano Implements ILayerSetFactory.LowestPeanoPrecision
        Get
            Return mapSet.LowestPeanoPrecision
        End Get
    End Property
    ReadOnly Property UseOriginalColor As Boolean Implements ILayerSetFactory.UseOriginalColor
    ReadOnly Property HighestPeanoPrecision As PrecisionOfPeano Implements ILayerSetFactory.HighestPeanoPrecision
        Get
            ' The smallest PrecisionOfPeano value among the maps is treated as the highest
            ' precision. This throws if Maps is empty.
            Return mapSet.Maps.Min(Function(mp As IMap) mp.PeanoPrecision)
        End Get
    End Property
    Property OutputDirectory As String Implements ILayerSetFactory.OutputDirectory
    ReadOnly Property IsValid As Boolean Implements ILayerSetFactory.IsValid
        Get
            Return AllValuesValid()
        End Get
    End Property


    ''' <summary>
    ''' Only mapSet is required. Name and OutputDirectory may stay Nothing here, but IsValid then
    ''' returns False until both are set.
    ''' </summary>
    Sub New(mapSet As MapSet,
            Optional layerSetName As String = Nothing,
            Optional pathToOutputDirectory As String = Nothing,
            Optional useOriginalColor As Boolean = False)
        If (Not mapSet Is Nothing) Then
            Me.mapSet = mapSet
            Me.Name = layerSetName
            Me.OutputDirectory = pathToOutputDirectory
            Me._UseOriginalColor = useOriginalColor
        Else
            Throw New ArgumentNullException
        End If
    End Sub

    Protected Overridable Function AllValuesValid() As Boolean
        ' Directory.Exists runs only after both strings are known to be non-empty, so the file
        ' system is never queried with a null or empty path.
        If Not String.IsNullOrEmpty(Name) And
           Not String.IsNullOrEmpty(OutputDirectory) AndAlso
           Directory.Exists(OutputDirectory) Then

            Return True
        Else
            Return False
        End If
    End Function

    Public MustOverride Function WriteDataLayerSet(cancellationToken As Threading.CancellationToken?, Optional createTiles As Boolean = False, Optional progressProvider As IProgress(Of Integer) = Nothing) As Boolean Implements ILayerSetFactory.WriteDataLayerSet

    ''' <summary>
    ''' Overridable; by default the set comes from GetDefaultDataLayerSet.
    ''' </summary>
    Public Overridable Function GetDataLayerSet() As DataLayerSet Implements ILayerSetFactory.GetDataLayerSet
        Return GetDefaultDataLayerSet()
    End Function
End Class
