' Extends IMap with the list of sections that a map is built from during production.
Imports Elribex.Foundation.Cartographics.Peano

Public Interface IMapForProduction : Inherits IMap

#Region "Properties"

	Property Sections As List(Of MapSection)

#End Region

End Interface
