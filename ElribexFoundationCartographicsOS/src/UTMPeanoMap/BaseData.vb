' Turns the area point arrays of map theme objects into styled KML line geometries, then uses them
' to write a data layer set and, optionally, KML tiles. OSMDeSerializer splits each object's outer
' areas into closed polygons and open lines, and keeps only closed inner areas as holes. It drops
' near-duplicate polygons, turns each array into zoned points with a bounding box, and packs the
' result into a KMLData with two shared styles. OSMLayerSetFactory writes the layer set first, and
' only builds tiles per layer from that KMLData if the write succeeded.
Imports Elribex.Foundation.Cartographics.UTMPeanoMap

Namespace UTMPeanoMap

	''' <summary>
	''' This class provides all, in the UTM-Pean0-Map frameworks to handle the
	''' different types of OSM-data in.
	''' </summary>
	Public Class OSMDeSerializer

#Region "Class Members"

		Protected Const blackStyleName As String = "BlackKmlStyle"
		Protected Const blackHoleStyleName As String = "BlackHoleKmlStyle"

		Protected Const black As Integer = -16777216
		Protected Const semiTransparentBlack As Integer = -2013265920

		''' <summary>
		''' Style for outer polygons and open lines; every returned KMLData lists it together with
		''' the hole style.
		''' </summary>
		Protected Shared BlackKmlStyle As KMLStyle = _
			New KMLStyle(blackStyleName, _
						 New KMLLineStyle(blackStyleName, black, black, 0, 1), _
						 New KMLPolygonStyle(blackStyleName, semiTransparentBlack, True, True, black))

		''' <summary>
		''' Matches BlackKmlStyle except for the third polygon style argument, False here, which
		''' sets holes apart from outer areas.
		''' </summary>
		Protected Shared BlackHoleKmlStyle As KMLStyle = _
			New KMLStyle(blackHoleStyleName, _
						 New KMLLineStyle(blackHoleStyleName, black, black, 0, 1), _
						 New KMLPolygonStyle(blackHoleStyleName, semiTransparentBlack, False, True, black))

#End Region

#Region "Public Shared Functions"

		''' <summary>
		''' This function produces a list of KMPLinegeometry-instances for a set
		''' of given MTOS.
		''' </summary>
		''' <param name="mtos">Defined as several MTO of the SLICE framework.</param>
		''' <param name="utmZone">The utm zone for which the data will be created</param>
		''' <returns>A KMLData-structure that can be deserialized using the 
		''' Elribex.Foundation.Cartographics.UTMPeanoMap - Framework.</returns>
		Public Shared Function Deserialize(mtos As IEnumerable(Of IMapThemeObject),
										   utmZone As Int16,
										   name As String) As KMLData

			' A Nothing or empty sequence falls through to the final Return Nothing.
			If mtos IsNot Nothing AndAlso mtos.Any Then

				Dim outerAreas As New List(Of PointF())
				Dim holeAreas As New List(Of PointF())
				Dim lineAreas As New List(Of PointF())

				Dim kmlStyles As KMLStyle() = {BlackKmlStyle, BlackHoleKmlStyle}

				For Each mto In mtos

					' If Areas or OuterAreas is Nothing, the ?. chain yields Nothing, which If
					' treats as False, so the object is skipped.
					If mto.Areas?.OuterAreas?.Any Then
						For Each area In mto.Areas.OuterAreas
							If area?.Any Then

								' Only closed rings are checked for duplicates; open arrays go to
								' lineAreas as they are, so repeated lines are all kept.
								If IsPolygon(area) Then

									' Linear scan over every polygon kept so far; the first of
									' several near-identical polygons wins.
									If Not outerAreas.Any(Function(pl)
															  Return ArePointArraysIdentical(pl, area)
														  End Function) _
									Then
										outerAreas.Add(area)
									End If

								Else
									lineAreas.Add(area)
								End If

							End If

						Next
					End If

					If mto.Areas?.InnerAreas?.Any Then
						For Each hole In mto.Areas.InnerAreas
							If hole?.Any Then

								' Inner arrays that are not closed are dropped, unlike outer ones,
								' which become lines.
								If IsPolygon(hole) Then

									If Not holeAreas.Any(Function(hl)
															 Return ArePointArraysIdentical(hl, hole)
														 End Function) _
									Then
										holeAreas.Add(hole)
									End If

								End If

							End If

						Next

					End If

				Next

				' Transform all to KMLLineGeometries
				Dim kmlLineGeometeriesOuter = GetLineGeometries(outerAreas, utmZone, BlackKmlStyle)
				Dim kmlLineGeometeriesLines = GetLineGeometries(lineAreas, utmZone, BlackKmlStyle)
				Dim kmlLineGeometeriesHoles = GetLineGeometries(holeAreas, utmZone, BlackHoleKmlStyle)

				' Each list can be empty, for example when every area was Nothing or a duplicate;
				' a KMLData is still returned then.
				If kmlLineGeometeriesOuter IsNot Nothing And kmlLineGeometeriesLines IsNot Nothing Then

					' The id is a fresh GUID, so two calls with the same input give different ids.
					Return New KMLData(Guid.NewGuid.ToString,
										   name,
										   kmlStyles,
										   kmlLineGeometeriesOuter.ToArray,
										   kmlLineGeometeriesLines.ToArray,
										   kmlLineGeometeriesHoles.ToArray)
				End If

			End If

			Return Nothing
		End Function

#End Region

#Region "Protected Shared Functions"

		''' <summary>
		''' Points are compared by position and in order, so the same ring started at another vertex
		''' counts as different. Two Nothing arrays give a Nothing comparison, which If treats as
		''' False.
		''' </summary>
		Protected Shared Function ArePointArraysIdentical(pA As PointF(), pB As PointF()) As Boolean

			If pA?.Length = pB?.Length Then
				For i = 0 To pA.Length - 1
					If Not ArePointsIdentical(pA(i), pB(i)) Then
						Return False
					End If

				Next

				Return True
			End If

			Return False
		End Function

		Protected Shared Function ArePointsIdentical(pointA As PointF,
													 pointB As PointF) As Boolean

			' The tolerance is 1% of pointA's coordinates only, so the test is not symmetric. For
			' A=(100,200) and B=(100.9,201.5), the tolerances are 1 and 2 and the differences are
			' 0.9 and 1.5, so the points match. A zero coordinate needs an exact match.
			Dim xTolerance As Double = Math.Abs(pointA.X * 0.01)
			Dim yTolerance As Double = Math.Abs(pointA.Y * 0.01)

			Return (Math.Abs(pointA.X - pointB.X) <= xTolerance And
					Math.Abs(pointA.Y - pointB.Y) <= yTolerance)

		End Function

		Protected Overloads Shared Function _
		GetLineGeometries(ptss As List(Of PointF()),
						  utmZone As Int16,
						  kmlStyle As KMLStyle) As IEnumerable(Of KMLLineGeometry)

			Dim lgs As New List(Of KMLLineGeometry)

			' With a Nothing style an empty list is returned.
			If ptss.Any And kmlStyle IsNot Nothing Then

				' Any exception ends the loop silently, and the geometries built up to that point
				' are still returned.
				Try
					For Each pts In ptss

						Dim vlps As VectorLayerPoint() = New VectorLayerPoint(pts.Count - 1) {}

						For i = 0 To pts.Count - 1

							' Y is passed before X to this constructor.
							vlps(i) = New VectorLayerPoint(utmZone, pts(i).Y, pts(i).X)

						Next

						Call AddLineGeometry(lgs, vlps, utmZone, kmlStyle)

					Next

				Catch ex As Exception

				End Try

			End If

			Return lgs

		End Function

		Protected Shared Sub AddLineGeometry(lgs As List(Of KMLLineGeometry),
											 vlps As VectorLayerPoint(),
											 utmZone As Int16,
											 kmlStyle As KMLStyle)

			' A geometry is added only for a non-empty array whose bounding box could be built.
			If vlps?.Any And lgs IsNot Nothing AndAlso vlps.Any Then

				Dim boundingBox As BoundingBox(Of VectorLayerPoint) = GetBoundingBox(vlps)

				If boundingBox IsNot Nothing Then

					lgs.Add(New KMLLineGeometry(kmlStyle,
												vlps,
												boundingBox))

				End If

			End If

		End Sub

		''' <summary>
		''' A closed ring needs at least two points and an exact match of first and last point, with
		''' no tolerance. A ring that starts and ends at (0,0) fails the IsEmpty check and counts as
		''' an open line.
		''' </summary>
		Protected Shared Function IsPolygon(pts As PointF()) As Boolean

			If pts?.Count > 1 Then

				Dim firstPt As PointF = pts.FirstOrDefault
				Dim lastPt As PointF = pts.LastOrDefault

				If Not firstPt.IsEmpty And Not lastPt.IsEmpty Then

					Dim checkResult As Boolean = True

					checkResult = checkResult And firstPt.X = lastPt.X
					checkResult = checkResult And firstPt.Y = lastPt.Y

					Return checkResult

				End If

			End If

			Return False
		End Function

		Protected Shared Function _
		GetBoundingBox(vlPoints As VectorLayerPoint()) As BoundingBox(Of VectorLayerPoint)

			' The four corners come from the extremes of easting and northing. Points (500,10) and
			' (520,30) give SW (500,10), SE (520,10), NE (520,30) and NW (500,30).
			If vlPoints?.Length > 0 Then

				Dim zone As Int16 = vlPoints(0).UTMZone

				' If the points span more than one UTM zone, Nothing is returned and
				' AddLineGeometry skips the array.
				If Not vlPoints.Any(Function(pp)
										Return pp.UTMZone <> zone
									End Function) _
				Then

					Dim minE As Double = vlPoints.Min(Function(pp)
														  Return pp.UTMEasting
													  End Function)

					Dim minN As Double = vlPoints.Min(Function(pp)
														  Return pp.UTMNorthing
													  End Function)

					Dim maxE As Double = vlPoints.Max(Function(pp)
														  Return pp.UTMEasting
													  End Function)

					Dim maxN As Double = vlPoints.Max(Function(pp)
														  Return pp.UTMNorthing
													  End Function)

					' SWCorner
					Dim swCorner As VectorLayerPoint =
						New VectorLayerPoint(zone, , , minE, minN)

					' SEcorner
					Dim seCorner As VectorLayerPoint =
						New VectorLayerPoint(zone, , , maxE, minN)

					' NECorner
					Dim neCorner As VectorLayerPoint =
						New VectorLayerPoint(zone, , , maxE, maxN)

					' NWCorner
					Dim nwCorner As VectorLayerPoint =
						New VectorLayerPoint(zone, , , minE, maxN)

					Return New BoundingBox(Of VectorLayerPoint)(swCorner,
																seCorner,
																neCorner,
																nwCorner)

				End If

			End If

			Return Nothing

		End Function

#End Region

	End Class

	''' <summary>
	''' Builds a data layer set from map theme objects and can render KML tiles for it through
	''' OSMDeSerializer.
	''' </summary>
	Public Class OSMLayerSetFactory
		Inherits LayerSetFactoryBase

		Public Property MTOS As IEnumerable(Of IMapThemeObject)

		Public Sub New(mapSet As MapSet,
					   Optional layerSetName As String = Nothing,
					   Optional mtos As IEnumerable(Of IMapThemeObject) = Nothing,
					   Optional pathToOutputDirectory As String = Nothing)

			MyBase.New(mapSet,
					   layerSetName,
					   pathToOutputDirectory,
					   False)

			Me.MTOS = mtos

		End Sub

		Protected Overrides Function AllValuesValid() As Boolean
			' And does not short-circuit, so both checks always run; the set is valid only with at
			' least one object.
			Return MyBase.AllValuesValid _
			   And (Me.MTOS IsNot Nothing AndAlso Me.MTOS.Any)
		End Function

		Protected Function GetKMLData() As KMLData
			Try
				' Zone and Name come from the base factory; any exception here gives Nothing.
				Return OSMDeSerializer.Deserialize(MTOS, Zone, Name)
			Catch

			End Try
			Return Nothing
		End Function

		Public Overrides Function WriteDataLayerSet(cancellationToken As Threading.CancellationToken?,
													Optional createTiles As Boolean = False,
													Optional progressProvider As IProgress(Of Integer) = Nothing) As Boolean
			If Me.IsValid AndAlso (Not cancellationToken.HasValue _
			OrElse Not cancellationToken.Value.IsCancellationRequested) Then

				Dim dls As DataLayerSet = GetDataLayerSet()

				If dls?.Layers?.Any Then

					' 1. Write data-layer sets and layers
					Dim successDls As Boolean = False

					If Not cancellationToken.HasValue _
					OrElse Not cancellationToken.Value.IsCancellationRequested Then
						' The layer set is written only if cancellation was not requested;
						' otherwise successDls stays False and no tiles are made.
						successDls = DataLayerSetSerializer.WriteDataLayerSet(OutputDirectory,
																			  dls)
					End If

					' Built even when createTiles is False, but used only for tiles.
					Dim kmlData As KMLData = GetKMLData()

					' 2. Write KML-data 
					If kmlData IsNot Nothing And createTiles Then
						' Once a layer's tiles fail, successDls turns False and the remaining
						' layers are skipped. Progress is reported after each successful layer:
						' for three layers it is 33, 66 and 100.
						For i = 0 To dls.Layers.Count - 1
							If dls.Layers(i) IsNot Nothing And (Not cancellationToken.HasValue _
							OrElse Not cancellationToken.Value.IsCancellationRequested) And successDls Then
								Using kmlTileFactory As KMLTileFactory =
								New KMLTileFactory(dls.Layers(i),
												   New BoundingBox(Of VectorLayerPoint)(BoundingBox),
												   256,
												   kmlData,
												   OutputDirectory)

									successDls = successDls And kmlTileFactory.Start(cancellationToken)

									If successDls And progressProvider IsNot Nothing Then
										progressProvider.Report(CInt(Math.Floor(100 * (i + 1) / dls.Layers.Count)))
									End If

								End Using

							End If

						Next
					End If

					' Without tiles this is just the result of the layer set write.
					Return successDls

				End If

			End If

			' Reached when the factory is invalid, cancellation was requested, or the set has no
			' layers.
			Return False
		End Function
	End Class
End Namespace
