' Holds the properties of a layer set behind IDataLayerSetForProduction: its identity, UTM zone,
' bounds in Peano and vector-point form, layers, tile size and colour flag. Almost all of them are
' plain auto-properties. The lowest zoom level is the exception: it is computed, and only
' LowestPeanoPrecision is stored, so setting either one changes the other.
Imports Elribex.Foundation.Cartographics.Peano
Imports Elribex.Foundation.Geometry.TwoD.Class
Imports Elribex.Foundation.Cartographics.CoordinateTransformation.Peano.PoPAG
Imports Elribex.Foundation.SessionSettings

Partial Public Class DataLayerSet
	Implements IDataLayerSetForProduction

#Region "Rigid members"

	Protected Const prefixOfFolder As String = "LayerSet"

#End Region

#Region "Properties"

#Region "IDataLayerSet"

	Public Property Name As String Implements IDataLayerSet.Name

	Public Property ID As Guid Implements IDataLayerSet.ID

	Public Property Zone As Integer Implements IDataLayerSet.Zone

	''' <summary>
	''' Bounds in Peano space as SimplePoint corners, kept next to the vector-point bounds below.
	''' </summary>
	Public Property PeanoBoundingBox As BoundingBox(Of SimplePoint) Implements IDataLayerSet.PeanoBoundingBox

	Public Property BoundingBox As BoundingBox(Of VectorLayerPoint) Implements IDataLayerSet.BoundingBox

	'''<summary>
	''' Gets or sets the zoom level that the map is based on.
	'''</summary>
	Public Property LowestZoomLevel As Integer Implements IDataLayerSet.LowestZoomLevel
		Get
			' Uses the same offset as DataLayer.ZoomLevel: precision High1 gives 1, and each
			' precision step above it adds 1.
			Return CInt(Me.LowestPeanoPrecision) - CInt(High1) + 1
		End Get
		Set(value As Integer)
			' Inverse of the getter: zoom 1 stores High1, and zoom 3 stores the precision two
			' steps above High1.
			Me.LowestPeanoPrecision = CInt(High1) + (value - 1)
		End Set
	End Property

	Public Property LowestPeanoPrecision As PrecisionOfPeano Implements IDataLayerSet.LowestPeanoPrecision

	Public Property Layers As IEnumerable(Of IDataLayer) Implements IDataLayerSet.Layers

	Public Property PixelsPerTileDimension As Integer Implements IDataLayerSet.PixelsPerTileDimension

	Public Property CL As IEnumerable(Of Double) Implements IDataLayerSet.CL
	Public Property RP As IEnumerable(Of Double) Implements IDataLayerSet.RP
	Public Property LC As IEnumerable(Of Double) Implements IDataLayerSet.LC
	Public Property PR As IEnumerable(Of Double) Implements IDataLayerSet.PR

	Public Property UseOriginalColor As Boolean Implements IDataLayerSet.UseOriginalColor


#End Region

	''' <summary>
	''' As a read-only auto-property it can only be assigned from a constructor of this class;
	''' otherwise it keeps the Double default of 0.
	''' </summary>
	Public ReadOnly Property PixelsPerDimensionOnHighestZoomLevel As Double Implements IDataLayerSet.PixelsPerDimensionOnHighestZoomLevel

#Region "IDataLayerSetForProduction"

	Public Property Directory As String Implements IDataLayerSetForProduction.Directory

#End Region

#End Region

End Class
