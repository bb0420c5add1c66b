' Fetches GMap.NET tiles from a worldwide topographic WMS service as 2048-pixel PNG images. Each
' tile position is projected to a lat/lng bounding box and placed in a WMS 1.1.1 GetMap request
' with the active layers. The image is then downloaded over HTTP. The shared constructor registers
' the single Instance in GMapProviders' private DbHash table through reflection, activates the
' available layer list and sets the library-wide request timeout.
Imports System.Globalization
Imports GMap.NET
Imports GMap.NET.MapProviders

Public Class WMS_WORLD_TOPO
	Inherits MapProviders.GMapProvider
	Implements IMapProvider

	Shared Sub New()
		Dim fi = GetType(GMapProviders).GetField("DbHash", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
		Dim db = DirectCast(fi.GetValue(Instance), Dictionary(Of Integer, MapProviders.GMapProvider))
		' Dictionary.Add throws if another provider already holds this DbId.
		db.Add(Instance.DbId, Instance)
		' AvailableLayers builds a new list on each call, so this active list is separate from
		' later results of that property.
		Instance.ActiveLayers = Instance.AvailableLayers
		' TimeoutMs is shared on GMapProvider, so this 10 second limit applies to requests of all
		' providers, not just this one.
		GMap.NET.MapProviders.GMapProvider.TimeoutMs = 10000
	End Sub

	Public Shared WMSURL As String = "https://gisportal.geoinfo.svc/basemaps/services/World_TopPlusOpen/MapServer/WMSServer"
	Public Shared ReadOnly Instance As WMS_WORLD_TOPO = New WMS_WORLD_TOPO

	Private ReadOnly _id As Guid = System.Guid.Parse("{C4D90474-DBEF-42AF-95C5-22F34658D3B0}")

	Public Overrides ReadOnly Property Id() As Guid
		Get
			Return _id
		End Get
	End Property

	Private ReadOnly _name As String = "WMS_WORLD_TOPO"

	Public Overrides ReadOnly Property Name() As String
		Get
			Return _name
		End Get
	End Property

	Private Sub New()
		MinZoom = 3
		MaxZoom = 20
	End Sub

	Private overlaysField() As MapProviders.GMapProvider

	Private _overlays As MapProviders.GMapProvider()
	Public Overrides ReadOnly Property Overlays() As MapProviders.GMapProvider()
		Get
			If _overlays Is Nothing Then
				' Created on first use, holding only this provider.
				_overlays = New MapProviders.GMapProvider() {Me}
			End If

			Return _overlays
		End Get
	End Property

	Public Overrides ReadOnly Property Projection() As PureProjection
		Get
			Return LargeTileMercatorProjection.Instance
		End Get
	End Property

	Public Overrides Function GetTileImage(ByVal pos As GPoint, ByVal zoom As Integer) As PureImage
		Dim url As String = MakeTileImageUrl(pos, zoom, LanguageStr)

		Dim result As PureImage
		' Any exception from the HTTP fetch is caught and Nothing returned, leaving that tile
		' empty.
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
			Return New List(Of String) From {"0"}
		End Get
	End Property

	Public Property ActiveLayers As List(Of String) Implements IMapProvider.ActiveLayers
		Get
			' State lives on the shared Instance, so all references read and change one list.
			Return Instance._ActiveLayers
		End Get
		Set(value As List(Of String))
			Instance._ActiveLayers = value
		End Set
	End Property

	Public ReadOnly Property startupZoom As Integer Implements IMapProvider.startupZoom
		Get
			Return 13
		End Get
	End Property

	Private _ActiveLayers As List(Of String)

	Private Function MakeTileImageUrl(ByVal pos As GPoint, ByVal zoom As Integer, ByVal language As String) As String
		' Example for tile (0,2): start pixel (0,4096). The bottom-left corner is then (0,6144)
		' and the top-right (2048,4096), giving bbox its lower-left and upper-right coordinates in
		' that order.
		Dim tmp = Projection.FromTileXYToPixel(pos)

		Dim px1 = tmp
		px1.Offset(0, Projection.TileSize.Height)
		Dim px2 = tmp
		px2.Offset(Projection.TileSize.Width, 0)

		Dim bbox1 = Projection.FromPixelToLatLng(px1, zoom)
		Dim bbox2 = Projection.FromPixelToLatLng(px2, zoom)
		Dim result As String = String.Empty

		Dim qu = "?"
		' If the base URL already carries a query string, parameters are appended with & instead
		' of starting one with ?.
		If WMSURL.Contains("?") Then
			qu = "&"
		End If

		Dim sLayersArg As String = String.Empty
		' With a Nothing list the null-conditional Count makes the condition false, and no layers
		' parameter is sent.
		If ActiveLayers?.Count > 0 Then sLayersArg = "&layers=" & String.Join(",", ActiveLayers)

		' InvariantCulture keeps a dot as the decimal separator in the coordinates whatever the
		' machine's locale. Width and height are the 2048-pixel tile size.
		result = String.Format(CultureInfo.InvariantCulture, WMSURL & qu &
			   "VERSION=1.1.1&REQUEST=GetMap&SERVICE=WMS" &
			   sLayersArg &
			   "&styles=&bbox={0},{1},{2},{3}&width={4}&height={5}&srs=EPSG:4326&format=image/png",
			   bbox1.Lng, bbox1.Lat, bbox2.Lng, bbox2.Lat, Projection.TileSize.Width, Projection.TileSize.Height)

		Return result
	End Function
End Class
