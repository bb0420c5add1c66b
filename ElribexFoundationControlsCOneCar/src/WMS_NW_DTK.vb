' Supplies GMap.NET map tiles from a WMS server. Each tile position becomes a lat/lng bounding box
' through the large-tile Mercator projection. That box goes into a WMS 1.1.1 GetMap URL with the
' active layers, and the image is fetched over HTTP. The shared constructor registers the single
' Instance in GMapProviders' private DbHash table and gives it a default layer.
Imports System.Globalization
Imports GMap.NET
Imports GMap.NET.MapProviders
Public Class WMS_NW_DTK
	Inherits MapProviders.GMapProvider
	Implements IMapProvider

	Shared Sub New()
		' DbHash is non-public and static, so it is read by reflection, and the object passed to
		' GetValue is ignored for a static field.
		Dim fi = GetType(GMapProviders).GetField("DbHash", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
		Dim db = DirectCast(fi.GetValue(Instance), Dictionary(Of Integer, MapProviders.GMapProvider))
		' Dictionary.Add throws if the table already holds an entry under this DbId.
		db.Add(Instance.DbId, Instance)
		' Only the first of the available layers is active at start.
		Instance.ActiveLayers = New List(Of String) From {"nw_dtk_sw"}
	End Sub

	Public Shared WMSURL As String = "https://www.wms.nrw.de/geobasis/wms_nw_dtk"
	Public Shared ReadOnly Instance As WMS_NW_DTK = New WMS_NW_DTK()

	Private ReadOnly _id As Guid = System.Guid.Parse("{39567504-C683-49BD-9D6E-827AD3944F5B}")

	Public Overrides ReadOnly Property Id() As Guid
		Get
			Return _id
		End Get
	End Property

	Private ReadOnly _name As String = "WMS_NW_DTK"

	Public Overrides ReadOnly Property Name() As String
		Get
			Return _name
		End Get
	End Property

	Private _overlays As MapProviders.GMapProvider()
	Public Overrides ReadOnly Property Overlays() As MapProviders.GMapProvider()
		Get
			' Built on first use, with the provider as its own single overlay.
			If _overlays Is Nothing Then
				_overlays = New MapProviders.GMapProvider() {Me}
			End If

			Return _overlays
		End Get
	End Property

	Private Sub New()
		MinZoom = 3
		MaxZoom = 20
	End Sub

	Public Overrides ReadOnly Property Projection() As PureProjection
		Get
			Return LargeTileMercatorProjection.Instance
		End Get
	End Property

	Public Overrides Function GetTileImage(ByVal pos As GPoint, ByVal zoom As Integer) As PureImage
		Dim url As String = MakeTileImageUrl(pos, zoom, LanguageStr)

		Dim result As PureImage
		' An empty URL or any failure during the fetch yields Nothing, so the tile stays blank
		' instead of raising.
		If (Not String.IsNullOrEmpty(url)) Then
			Try
				result = GetTileImageUsingHttp(url)
			Catch
				result = Nothing
			End Try
		Else
			result = Nothing
		End If

		Return result
	End Function

	Public ReadOnly Property AvailableLayers As List(Of String) Implements IMapProvider.AvailableLayers
		Get
			Return New List(Of String) From {"nw_dtk_sw", "landesgrenze_nrw", "nw_dtk_col", "WMS_NW_DTK"}
		End Get
	End Property

	Public Property ActiveLayers As List(Of String) Implements IMapProvider.ActiveLayers
		Get
			' Reads and writes go to the shared Instance, so every reference to this class sees
			' the same layer list.
			Return Instance._ActiveLayers
		End Get
		Set(value As List(Of String))
			Instance._ActiveLayers = value
		End Set
	End Property

	Public ReadOnly Property startupZoom As Integer Implements IMapProvider.startupZoom
		Get
			Return 10
		End Get
	End Property

	Private _ActiveLayers As List(Of String)

	Private Function MakeTileImageUrl(ByVal pos As GPoint, ByVal zoom As Integer, ByVal language As String) As String
		' Example: tile (1,0) starts at pixel (2048,0). px1 becomes the bottom-left corner
		' (2048,2048) and px2 the top-right (4096,0). This gives min lng, min lat, then max lng,
		' max lat for bbox.
		Dim tmp = Projection.FromTileXYToPixel(pos)

		Dim px1 = tmp
		px1.Offset(0, Projection.TileSize.Height)
		Dim px2 = tmp
		px2.Offset(Projection.TileSize.Width, 0)

		Dim bbox1 = Projection.FromPixelToLatLng(px1, zoom)
		Dim bbox2 = Projection.FromPixelToLatLng(px2, zoom)
		Dim result As String = String.Empty

		Dim qu = "?"
		If WMSURL.Contains("?") Then
			qu = "&"
		End If

		Dim sLayersArg As String = String.Empty
		' A Nothing list makes the comparison Nothing, which If treats as False, so the layers
		' parameter is then left out.
		If ActiveLayers?.Count > 0 Then sLayersArg = "&layers=" & String.Join(",", ActiveLayers)

		result = String.Format(CultureInfo.InvariantCulture, WMSURL & qu &
			  "VERSION=1.1.1&REQUEST=GetMap&SERVICE=WMS" &
			  sLayersArg &
			  "&styles=&bbox={0},{1},{2},{3}&width={4}&height={5}&srs=EPSG:4326&format=image/png",
			  bbox1.Lng, bbox1.Lat, bbox2.Lng, bbox2.Lat, Projection.TileSize.Width, Projection.TileSize.Height)

		Return result
	End Function
End Class
