' Mercator projection whose tiles are 2048 by 2048 pixels, shared through one Instance.
Imports GMap.NET
Imports GMap.NET.Projections

Class LargeTileMercatorProjection
	Inherits MercatorProjection

	Public Shared ReadOnly Instance As LargeTileMercatorProjection = New LargeTileMercatorProjection()

	Public Overrides ReadOnly Property TileSize() As GSize
		Get
			Return New GSize(2048, 2048)
		End Get
	End Property
End Class
