' Shares two file names used inside the Peano namespace: the placeholder tile image and the
' version file.
Imports Elribex.Foundation.Cartographics.UTMPeanoMap
Namespace Global.Elribex.Foundation.Cartographics.Peano

	Module CommonConstants

#Region "Rigid private members"

		Public Const TileIdleName As String = "noTile.jpg"
		Public Const VersionFileName As String = "version"

#End Region

	End Module

End Namespace
