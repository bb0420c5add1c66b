Public Class HiTagLocation
	Public Sub New()
		LocationName = "" 'Name des Standortes, z.B. "Mathematisches Institut der Uni Passau" 
		Longitude = Double.NaN 'geographische Länge z.B. 13,469343
		Latitude = Double.NaN 'geographische Breite z.B. 48,587721
		EXIFLongitude = Double.NaN 'geographische Länge z.B. 13,469343
		EXIFLatitude = Double.NaN 'geographische Breite z.B. 48,587721
	End Sub
	Public Property LocationName As String
	Public Property Longitude As Double
	Public Property Latitude As Double
	Public Property EXIFLongitude As Double
	Public Property EXIFLatitude As Double

	Public Function CompiledName() As String
		CompiledName = LocationName
		' NaN, zero and negative (western or southern) coordinates fail the > 0 test and are left
		' out. ToString follows the current culture, so the separator may be a comma.
		If CompiledName <> "" AndAlso Longitude > 0 AndAlso Latitude > 0 Then CompiledName &= " (" & Longitude.ToString & "°, " & Latitude.ToString & "°)"
	End Function
	Public Sub DeleteUserSettings()
		LocationName = ""
		Longitude = Double.NaN
		Latitude = Double.NaN
	End Sub
	''' <summary>
	''' Copies only the user fields; the EXIF coordinates are kept, as in DeleteUserSettings.
	''' </summary>
	Public Sub AsignUserSettings(H As HiTagLocation)
		LocationName = H.LocationName
		Longitude = H.Longitude
		Latitude = H.Latitude
	End Sub

End Class
