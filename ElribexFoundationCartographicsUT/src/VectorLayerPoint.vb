' Holds a named point in both geodetic (WGS84) and UTM coordinates. The constructor fills in
' whichever form it is not given by projecting through CoordinateSystems. The properties are plain
' overridable accessors over protected fields, so setting one form later does not update the
' other. Equality compares all five coordinate values exactly, while ordering uses only zone,
' northing and easting.
Imports Elribex.Foundation.Cartographics.CoordinateTransformation

Public Class VectorLayerPoint

	Implements IVectorLayerPoint

#Region "Protected members"

	Protected _name As String
	Protected _id As Guid
	Protected _geoLatitude As Double
	Protected _geoLongitude As Double
	Protected _utmZone As Short
	Protected _utmNorthing As Double
	Protected _utmEasting As Double

#End Region

#Region "Properties"

	Public Overridable Property Name As String Implements IVectorLayerPoint.Name
		Get
			Return Me._name
		End Get
		Set(value As String)
			Me._name = value
		End Set
	End Property

	Public Overridable Property ID As Guid Implements IVectorLayerPoint.ID
		Get
			Return Me._id
		End Get
		Set(value As Guid)
			Me._id = value
		End Set
	End Property

	Public Overridable Property GEOLatitude As Double Implements IVectorLayerPoint.GEOLatitude
		Get
			Return Me._geoLatitude
		End Get
		Set(value As Double)
			Me._geoLatitude = value
		End Set
	End Property

	Public Overridable Property GEOLongitude As Double Implements IVectorLayerPoint.GEOLongitude
		Get
			Return Me._geoLongitude
		End Get
		Set(value As Double)
			Me._geoLongitude = value
		End Set
	End Property

	Public Overridable Property UTMZone As Short Implements IVectorLayerPoint.UTMZone
		Get
			Return Me._utmZone
		End Get
		Set(value As Short)
			Me._utmZone = value
		End Set
	End Property

	Public Overridable Property UTMNorthing As Double Implements IVectorLayerPoint.UTMNorthing
		Get
			Return Me._utmNorthing
		End Get
		Set(value As Double)
			Me._utmNorthing = value
		End Set
	End Property

	Public Overridable Property UTMEasting As Double Implements IVectorLayerPoint.UTMEasting
		Get
			Return Me._utmEasting
		End Get
		Set(value As Double)
			Me._utmEasting = value
		End Set
	End Property

#End Region

#Region "Constructors"

	''' <summary>
	''' The geodetic form takes priority: when latitude, longitude and zone are all given, the UTM
	''' values are projected from them, and any easting or northing passed in is ignored. Otherwise
	''' easting, northing and zone are required. A missing zone always throws.
	''' </summary>
	Public Sub New(utmZone As Short?, Optional geoLat As Double? = Nothing, Optional geoLong As Double? = Nothing, Optional utmEasting As Double? = Nothing, Optional utmNorthing As Double? = Nothing, Optional name As String = Nothing, Optional ByVal id As System.Guid? = Nothing)

		If geoLat.HasValue And geoLong.HasValue And utmZone.HasValue Then
			' Name goes through the overridable property, so a subclass override runs during
			' construction, while the other values are written straight to the fields.
			Me.Name = name
			' Without an id argument, the id comes from NewSequentialGUID.
			If id.HasValue Then Me._id = id.Value Else NewSequentialGUID(Me._id)
			Me._geoLatitude = geoLat.Value
			Me._geoLongitude = geoLong.Value
			Dim zone As Short = utmZone.Value
			Dim longitude As Double = geoLong.Value
			Dim latitude As Double = geoLat.Value
			Dim projectedZone As Short = utmZone.Value
			Dim easting As Double
			Dim northing As Double

			' zone starts equal to the requested zone and is passed to the projection together
			' with it.
			CoordinateSystems.ProjectSPH2UTM(longitude, latitude, easting, northing, projectedZone, GeoDatum.WGS84, zone)
			' Since zone was set to the requested zone, this can only throw if the projection call
			' changed zone; by the time _utmZone is set below, the two are equal.
			If Not zone = utmZone.Value Then Throw New Exception("Fehler in UTM-Projektion")
			Me._utmEasting = easting
			Me._utmNorthing = northing
			Me._utmZone = zone
		ElseIf utmEasting.HasValue And utmNorthing.HasValue And utmZone.HasValue Then
			Me.Name = name
			If id.HasValue Then Me._id = id.Value Else NewSequentialGUID(Me._id)
			Me._utmNorthing = utmNorthing.Value
			Me._utmEasting = utmEasting.Value
			Me._utmZone = utmZone.Value
			' The geodetic fields go to ProjectUTM2SPH with the UTM values and the WGS84 datum;
			' this path makes no zone check.
			CoordinateSystems.ProjectUTM2SPH(Me._utmEasting, Me._utmNorthing, Me._utmZone, Me._geoLongitude, Me._geoLatitude, GeoDatum.WGS84)
		Else
			' Also reached when only the zone is missing, whatever else was supplied.
			Throw New ArgumentNullException
		End If
	End Sub

	''' <summary>
	''' Leaves every field at its default (no name, empty Guid, zero coordinates) so that callers
	''' can set the properties one by one.
	''' </summary>
	Public Sub New()
	End Sub

#End Region

#Region "Operators"

	''' <summary>
	''' Defined as the negation of &lt;&gt;, so both operators follow the same rules, including
	''' those for Nothing.
	''' </summary>
	Public Shared Operator =(candidateA As VectorLayerPoint, candidateB As IVectorLayerPoint) As Boolean
		Return Not candidateA <> candidateB
	End Operator

	''' <summary>
	''' The left operand must be a VectorLayerPoint, while the right may be any IVectorLayerPoint;
	''' Name and ID play no part.
	''' </summary>
	Public Shared Operator <>(candidateA As VectorLayerPoint, candidateB As IVectorLayerPoint) As Boolean
		If (Not candidateA Is Nothing) And (Not candidateB Is Nothing) Then
			' Double.Equals compares exactly, so latitudes 48.0 and 48.0000000001 make the points
			' unequal. Double.Equals also treats NaN as equal to NaN.
			Return Not candidateA.GEOLatitude.Equals(candidateB.GEOLatitude) Or
				   Not candidateA.GEOLongitude.Equals(candidateB.GEOLongitude) Or
				   Not candidateA.UTMEasting.Equals(candidateB.UTMEasting) Or
					Not candidateA.UTMNorthing.Equals(candidateB.UTMNorthing) Or
					Not candidateA.UTMZone.Equals(candidateB.UTMZone)
		Else
			' Two Nothings are equal; exactly one Nothing makes the points unequal.
			If (candidateA Is Nothing) And (candidateB Is Nothing) Then Return False Else Return True
		End If

	End Operator

#End Region

#Region "Methods"

	''' <summary>
	''' Nothing sorts before every point. Ties on zone are broken by northing, then by easting. For
	''' example, zone 32 sorts before zone 33 whatever the northings. The geodetic values are
	''' ignored, so CompareTo can return 0 for two points that = calls unequal.
	''' </summary>
	Public Function CompareTo(other As IVectorLayerPoint) As Integer Implements IComparable(Of IVectorLayerPoint).CompareTo
		If other Is Nothing Then Return 1
		Dim result As Integer = Me.UTMZone.CompareTo(other.UTMZone)
		If result = 0 Then result = Me.UTMNorthing.CompareTo(other.UTMNorthing)
		If result = 0 Then result = Me.UTMEasting.CompareTo(other.UTMEasting)
		Return result
	End Function

#End Region

End Class
