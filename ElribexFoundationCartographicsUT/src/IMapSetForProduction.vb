' Extends IMapSet with an output directory and its maps in production form, each of which carries
' its sections.
Imports Elribex.Foundation.Cartographics.Peano

Public Interface IMapSetForProduction : Inherits IMapSet

	Property Directory As String

	ReadOnly Property MapsForProduction As IEnumerable(Of IMapForProduction)

End Interface
