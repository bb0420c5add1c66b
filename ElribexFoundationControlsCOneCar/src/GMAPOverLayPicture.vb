' Extends MapPicture with GMap.NET state: an overlay and a marker, which start empty, plus a
' Position property that reads and writes the inherited WGS84 coordinates.
Imports Elribex.Foundation.Cartographics
Imports GMap.NET
Imports GMap.NET.WindowsForms

Public Class GMAPOverLayPicture
       Inherits MapPicture
       Sub New()
           MyBase.New()
           Overlay = Nothing
           Marker = Nothing
       End Sub
       Sub New(Filename As String)
           MyBase.New(Filename)
           Overlay = Nothing
           Marker = Nothing
       End Sub
#Region "GMAP"

       Public Property Overlay As GMapOverlay
       Public Property Marker As GMapMarker

       Public Property Position As PointLatLng
           Get
               If IsSetWGS84 Then
                   Return New PointLatLng(WGS84Latitude, WGS84Longitude)
               End If
               ' With no WGS84 coordinates set, Nothing gives the default PointLatLng structure
               ' (latitude 0, longitude 0), not a null reference.
               Return Nothing
           End Get
           Set(value As PointLatLng)
               WGS84Latitude = value.Lat
               WGS84Longitude = value.Lng
               ' Setting Position marks the coordinates as set, so later reads return them instead
               ' of the default.
               IsSetWGS84 = True
           End Set
       End Property

#Region "Map projection"
       Public Property ScaledWidthInMeter As Double
#End Region


#End Region


   End Class
