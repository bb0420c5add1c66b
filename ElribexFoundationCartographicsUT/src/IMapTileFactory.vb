''' <summary>
''' Contract for starting tile production: a Nothing token means no cancellation, and the result
''' reports success.
''' </summary>
Public Interface IMapTileFactory
	Function Start(cancellationToken As System.Threading.CancellationToken?) As Boolean
End Interface
