' Extends IMapSetFactory with the PcMap chart selected for each Peano precision.
Imports Elribex.Foundation.Cartographics.Peano

Public Interface IPcMapMapSetFactory : Inherits IMapSetFactory

	Property SelectedCharts As IReadOnlyDictionary(Of PrecisionOfPeano, Drawing.PcMap.PcMap.Chart)

End Interface
