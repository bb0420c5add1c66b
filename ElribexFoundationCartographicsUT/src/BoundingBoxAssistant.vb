' Shared helpers that validate, convert and combine four-corner bounding boxes, either in UTM
' plane coordinates (PlanePoint or VectorLayerPoint) or in geodetic longitude and latitude. Most
' operations first run the matching IsValid check, which requires every corner to share one zone
' and the right and upper corners to lie strictly beyond the left and lower ones. The conversions
' project each corner separately through CoordinateSystems on WGS84 and then check the result
' again. Intersection and union work corner by corner, taking the inner or outer edge of the two
' inputs, and GetOverlapRatio is built on GetIntersection and GetArea. Depending on the method,
' bad input gives Nothing, -1 or an ArgumentException.
Imports Elribex.Foundation.Cartographics.CoordinateTransformation

Public Class BoundingBoxAssistant

    ''' <summary>
    ''' Gets the geodetic bounding box.
    ''' </summary>
    ''' <param name="utmBB">The UTM bounding box.</param>
    ''' <returns>BoundingBox(Of GeodeticPoint).</returns>
    Public Shared Function GetGeodeticBoundingBox(utmBB As IBoundingBox(Of PlanePoint)) As BoundingBox(Of GeodeticPoint)
        ' Input that fails validation, including Nothing, skips the projection and falls through
        ' to Return Nothing.
        If IsValidUTMBoundingBox(utmBB) Then
            Dim geodeticBB As New BoundingBox(Of GeodeticPoint)

            With geodeticBB.LowerLeft
                ' Each corner is projected on its own, using its own zone; .Lon and .Lat of the
                ' new geodetic corner are passed as the targets for the projected longitude and
                ' latitude.
                CoordinateSystems.ProjectUTM2SPH(utmBB.LowerLeft.Easting, utmBB.LowerLeft.Northing, utmBB.LowerLeft.Zone, .Lon, .Lat, GeoDatum.WGS84)
            End With

            With geodeticBB.LowerRight
                CoordinateSystems.ProjectUTM2SPH(utmBB.LowerRight.Easting, utmBB.LowerRight.Northing, utmBB.LowerRight.Zone, .Lon, .Lat, GeoDatum.WGS84)
            End With

            With geodeticBB.UpperRight
                CoordinateSystems.ProjectUTM2SPH(utmBB.UpperRight.Easting, utmBB.UpperRight.Northing, utmBB.UpperRight.Zone, .Lon, .Lat, GeoDatum.WGS84)
            End With

            With geodeticBB.UpperLeft
                CoordinateSystems.ProjectUTM2SPH(utmBB.UpperLeft.Easting, utmBB.UpperLeft.Northing, utmBB.UpperLeft.Zone, .Lon, .Lat, GeoDatum.WGS84)
            End With

            ' The projected corners must still have right longitudes beyond left ones and upper
            ' latitudes above lower ones; otherwise the method returns Nothing.
            If IsValidGeodeticBoundingBox(geodeticBB) Then Return geodeticBB

        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the intersection of the specified BBs.
    ''' </summary>
    ''' <param name="utmBBA">The first BB.</param>
    ''' <param name="utmBBB">The second BB.</param>
    ''' <returns>BoundingBox(Of PlanePoint)</returns>
    Public Shared Function GetIntersection(utmBBA As IBoundingBox(Of PlanePoint), utmBBB As IBoundingBox(Of PlanePoint)) As BoundingBox(Of PlanePoint)

        ' Both inputs must pass validation; Nothing or a malformed box in either argument raises
        ' ArgumentException rather than returning Nothing.
        If IsValidUTMBoundingBox(utmBBA) And IsValidUTMBoundingBox(utmBBB) Then

            Dim intersectionBB As New BoundingBox(Of PlanePoint)
            With intersectionBB
                ' Every corner takes its zone from A's lower-left corner; B's zones are never
                ' compared with A's.
                .LowerLeft.Zone = utmBBA.LowerLeft.Zone
                ' Left and lower edges take the larger coordinate and right and upper edges the
                ' smaller, so the result is the inner overlap. Example: A eastings 100–300 and B
                ' eastings 200–400 give a lower-left easting of 200 and a lower-right easting of
                ' 300.
                .LowerLeft.Easting = If(utmBBA.LowerLeft.Easting > utmBBB.LowerLeft.Easting, utmBBA.LowerLeft.Easting, utmBBB.LowerLeft.Easting)
                .LowerLeft.Northing = If(utmBBA.LowerLeft.Northing > utmBBB.LowerLeft.Northing, utmBBA.LowerLeft.Northing, utmBBB.LowerLeft.Northing)

                .LowerRight.Zone = utmBBA.LowerLeft.Zone
                .LowerRight.Easting = If(utmBBA.LowerRight.Easting < utmBBB.LowerRight.Easting, utmBBA.LowerRight.Easting, utmBBB.LowerRight.Easting)
                .LowerRight.Northing = If(utmBBA.LowerRight.Northing > utmBBB.LowerRight.Northing, utmBBA.LowerRight.Northing, utmBBB.LowerRight.Northing)

                .UpperRight.Zone = utmBBA.LowerLeft.Zone
                .UpperRight.Easting = If(utmBBA.UpperRight.Easting < utmBBB.UpperRight.Easting, utmBBA.UpperRight.Easting, utmBBB.UpperRight.Easting)
                .UpperRight.Northing = If(utmBBA.UpperRight.Northing < utmBBB.UpperRight.Northing, utmBBA.UpperRight.Northing, utmBBB.UpperRight.Northing)

                .UpperLeft.Zone = utmBBA.LowerLeft.Zone
                .UpperLeft.Easting = If(utmBBA.UpperLeft.Easting > utmBBB.UpperLeft.Easting, utmBBA.UpperLeft.Easting, utmBBB.UpperLeft.Easting)
                .UpperLeft.Northing = If(utmBBA.UpperLeft.Northing < utmBBB.UpperLeft.Northing, utmBBA.UpperLeft.Northing, utmBBB.UpperLeft.Northing)

            End With

            ' A result with zero or negative width or height fails the strict checks, so disjoint
            ' boxes give Nothing. So do boxes that only touch along an edge, such as A ending at
            ' easting 300 where B starts.
            If IsValidUTMBoundingBox(intersectionBB) Then Return intersectionBB

            Return Nothing
        Else
            Throw New ArgumentException
        End If
    End Function

#Region "VectorLayerPoints"
    ''' <summary>
    ''' Uses the same inner-edge rule as the PlanePoint overload, but gathers the coordinates first
    ''' and builds the corners through the VectorLayerPoint constructor, each taking its zone from
    ''' A's matching corner.
    ''' </summary>
    Public Shared Function GetIntersection(utmBBA As IBoundingBox(Of VectorLayerPoint), utmBBB As IBoundingBox(Of VectorLayerPoint)) As BoundingBox(Of VectorLayerPoint)

        ' Throws ArgumentException when either box is Nothing or invalid, while an empty overlap
        ' gives Nothing.
        If IsValidUTMBoundingBox(utmBBA) And IsValidUTMBoundingBox(utmBBB) Then

            Dim lleast As Double = If(utmBBA.LowerLeft.UTMEasting > utmBBB.LowerLeft.UTMEasting, utmBBA.LowerLeft.UTMEasting, utmBBB.LowerLeft.UTMEasting)
            Dim llnor As Double = If(utmBBA.LowerLeft.UTMNorthing > utmBBB.LowerLeft.UTMNorthing, utmBBA.LowerLeft.UTMNorthing, utmBBB.LowerLeft.UTMNorthing)

            Dim lreast As Double = If(utmBBA.LowerRight.UTMEasting < utmBBB.LowerRight.UTMEasting, utmBBA.LowerRight.UTMEasting, utmBBB.LowerRight.UTMEasting)
            Dim lrnor As Double = If(utmBBA.LowerRight.UTMNorthing > utmBBB.LowerRight.UTMNorthing, utmBBA.LowerRight.UTMNorthing, utmBBB.LowerRight.UTMNorthing)

            Dim urreast As Double = If(utmBBA.UpperRight.UTMEasting < utmBBB.UpperRight.UTMEasting, utmBBA.UpperRight.UTMEasting, utmBBB.UpperRight.UTMEasting)
            Dim urrnor As Double = If(utmBBA.UpperRight.UTMNorthing < utmBBB.UpperRight.UTMNorthing, utmBBA.UpperRight.UTMNorthing, utmBBB.UpperRight.UTMNorthing)

            Dim ulreast As Double = If(utmBBA.UpperLeft.UTMEasting > utmBBB.UpperLeft.UTMEasting, utmBBA.UpperLeft.UTMEasting, utmBBB.UpperLeft.UTMEasting)
            Dim ulrnor As Double = If(utmBBA.UpperLeft.UTMNorthing < utmBBB.UpperLeft.UTMNorthing, utmBBA.UpperLeft.UTMNorthing, utmBBB.UpperLeft.UTMNorthing)

            Dim ll As New VectorLayerPoint(utmBBA.LowerLeft.UTMZone, UTMEasting:=lleast, UTMNorthing:=llnor)
            Dim lr As New VectorLayerPoint(utmBBA.LowerRight.UTMZone, UTMEasting:=lreast, UTMNorthing:=lrnor)
            Dim ur As New VectorLayerPoint(utmBBA.UpperRight.UTMZone, UTMEasting:=urreast, UTMNorthing:=urrnor)
            Dim ul As New VectorLayerPoint(utmBBA.UpperLeft.UTMZone, UTMEasting:=ulreast, UTMNorthing:=ulrnor)

            Dim intersectionBB As New BoundingBox(Of VectorLayerPoint)(ll, lr, ur, ul)

            If IsValidUTMBoundingBox(intersectionBB) Then Return intersectionBB

            Return Nothing
        Else
            Throw New ArgumentException
        End If
    End Function

    ''' <summary>
    ''' Gets the union of the specified BBs.
    ''' </summary>
    ''' <param name="utmBBA">The first BB.</param>
    ''' <param name="utmBBB">The second BB.</param>
    ''' <returns>BoundingBox(Of VectorLayerPoint)</returns>
    Public Shared Function GetUnion(utmBBA As IBoundingBox(Of VectorLayerPoint), utmBBB As IBoundingBox(Of VectorLayerPoint)) As BoundingBox(Of VectorLayerPoint)

        ' If exactly one argument is Nothing, the method returns a new box built from the other
        ' one without validating it. If both are Nothing, both checks below fail and
        ' ArgumentException is raised, as it is for any non-null invalid box.
        If utmBBA IsNot Nothing AndAlso utmBBB Is Nothing Then
            Return New BoundingBox(Of VectorLayerPoint)(utmBBA)
        ElseIf utmBBA Is Nothing AndAlso utmBBB IsNot Nothing Then
            Return New BoundingBox(Of VectorLayerPoint)(utmBBB)
        ElseIf IsValidUTMBoundingBox(utmBBA) And IsValidUTMBoundingBox(utmBBB) Then

            ' Each corner takes the outer value: the smaller left and lower coordinates and the
            ' larger right and upper ones. Example: A eastings 100–300 and B eastings 200–400 give
            ' a union spanning eastings 100 to 400.
            Dim lleast As Double = If(utmBBA.LowerLeft.UTMEasting < utmBBB.LowerLeft.UTMEasting, utmBBA.LowerLeft.UTMEasting, utmBBB.LowerLeft.UTMEasting)
            Dim llnor As Double = If(utmBBA.LowerLeft.UTMNorthing < utmBBB.LowerLeft.UTMNorthing, utmBBA.LowerLeft.UTMNorthing, utmBBB.LowerLeft.UTMNorthing)

            Dim lreast As Double = If(utmBBA.LowerRight.UTMEasting > utmBBB.LowerRight.UTMEasting, utmBBA.LowerRight.UTMEasting, utmBBB.LowerRight.UTMEasting)
            Dim lrnor As Double = If(utmBBA.LowerRight.UTMNorthing < utmBBB.LowerRight.UTMNorthing, utmBBA.LowerRight.UTMNorthing, utmBBB.LowerRight.UTMNorthing)

            Dim urreast As Double = If(utmBBA.UpperRight.UTMEasting > utmBBB.UpperRight.UTMEasting, utmBBA.UpperRight.UTMEasting, utmBBB.UpperRight.UTMEasting)
            Dim urrnor As Double = If(utmBBA.UpperRight.UTMNorthing > utmBBB.UpperRight.UTMNorthing, utmBBA.UpperRight.UTMNorthing, utmBBB.UpperRight.UTMNorthing)

            Dim ulreast As Double = If(utmBBA.UpperLeft.UTMEasting < utmBBB.UpperLeft.UTMEasting, utmBBA.UpperLeft.UTMEasting, utmBBB.UpperLeft.UTMEasting)
            Dim ulrnor As Double = If(utmBBA.UpperLeft.UTMNorthing > utmBBB.UpperLeft.UTMNorthing, utmBBA.UpperLeft.UTMNorthing, utmBBB.UpperLeft.UTMNorthing)

            Dim ll As New VectorLayerPoint(utmBBA.LowerLeft.UTMZone, UTMEasting:=lleast, UTMNorthing:=llnor)
            Dim lr As New VectorLayerPoint(utmBBA.LowerRight.UTMZone, UTMEasting:=lreast, UTMNorthing:=lrnor)
            Dim ur As New VectorLayerPoint(utmBBA.UpperRight.UTMZone, UTMEasting:=urreast, UTMNorthing:=urrnor)
            Dim ul As New VectorLayerPoint(utmBBA.UpperLeft.UTMZone, UTMEasting:=ulreast, UTMNorthing:=ulrnor)

            Dim unionBB As New BoundingBox(Of VectorLayerPoint)(ll, lr, ur, ul)

            If IsValidUTMBoundingBox(unionBB) Then Return unionBB

            Return Nothing
        Else
            Throw New ArgumentException
        End If
    End Function
#End Region

    ''' <summary>
    ''' Gets the UTM bounding box.
    ''' </summary>
    ''' <param name="geodeticBB">The geodetic bounding box.</param>
    ''' <returns>BoundingBox(Of PlanePoint).</returns>
    Public Shared Function GetUTMBoundingBox(geodeticBB As IBoundingBox(Of GeodeticPoint), zn As Short) As BoundingBox(Of PlanePoint)
        ' zn is passed to every corner's projection together with that corner's own Zone argument,
        ' so all four corners are projected with the same zn.
        If IsValidGeodeticBoundingBox(geodeticBB) Then
            Dim utmBB As New BoundingBox(Of PlanePoint)

            With utmBB.LowerLeft
                ' Longitude and latitude go in, and the Easting, Northing and Zone of the new UTM
                ' corner are passed as the targets for the projected values.
                CoordinateSystems.ProjectSPH2UTM(geodeticBB.LowerLeft.Lon, geodeticBB.LowerLeft.Lat, .Easting, .Northing, .Zone, GeoDatum.WGS84, zn)
            End With

            With utmBB.LowerRight
                CoordinateSystems.ProjectSPH2UTM(geodeticBB.LowerRight.Lon, geodeticBB.LowerRight.Lat, .Easting, .Northing, .Zone, GeoDatum.WGS84, zn)
            End With

            With utmBB.UpperRight
                CoordinateSystems.ProjectSPH2UTM(geodeticBB.UpperRight.Lon, geodeticBB.UpperRight.Lat, .Easting, .Northing, .Zone, GeoDatum.WGS84, zn)
            End With

            With utmBB.UpperLeft
                CoordinateSystems.ProjectSPH2UTM(geodeticBB.UpperLeft.Lon, geodeticBB.UpperLeft.Lat, .Easting, .Northing, .Zone, GeoDatum.WGS84, zn)
            End With

            ' Corners that come out in differing zones, or no longer ordered left-of and below,
            ' fail this check and lead to Nothing.
            If IsValidUTMBoundingBox(utmBB) Then Return utmBB
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the area of the specified bounding box.
    ''' </summary>
    ''' <param name="bb">The bounding box.</param>
    Public Shared Function GetArea(bb As IBoundingBox(Of VectorLayerPoint)) As Double
        ' Nothing is validated here. The box is treated as axis-aligned, with width taken from the
        ' lower edge and height from the right edge, and a Nothing argument fails on the first
        ' member access. Example: lower eastings 500000 and 502000 with right northings 5400000
        ' and 5403000 give 2000 × 3000 = 6,000,000.
        Dim w As Double = bb.LowerRight.UTMEasting - bb.LowerLeft.UTMEasting
        Dim h As Double = bb.UpperRight.UTMNorthing - bb.LowerRight.UTMNorthing

        Return w * h
    End Function

    ''' <summary>
    ''' Gets the overlap ratio.
    ''' </summary>
    ''' <param name="bbA">The BBA.</param>
    ''' <param name="bbB">The BBB.</param>
    ''' <returns>Double.</returns>
    Public Shared Function GetOverlapRatio(bbA As IBoundingBox(Of VectorLayerPoint), bbB As IBoundingBox(Of VectorLayerPoint)) As Double
        ' GetIntersection throws ArgumentException for an invalid or Nothing box, and that
        ' exception passes out of this method; a Nothing result means no overlap and gives 0.
        Dim intersection As BoundingBox(Of VectorLayerPoint) = BoundingBoxAssistant.GetIntersection(bbA, bbB)
        If intersection Is Nothing Then Return 0

        Dim areaA As Double = BoundingBoxAssistant.GetArea(bbA)
        Dim areaIntersection As Double = BoundingBoxAssistant.GetArea(intersection)

        ' The ratio is measured against A only, so it is not symmetric: a 1000 × 1000 A lying
        ' fully inside a 2000 × 2000 B gives 1, while swapping them gives 0.25. A valid A always
        ' has positive width and height, so the division never divides by zero.
        Return areaIntersection / areaA

    End Function

    ''' <summary>
    ''' Gives the widest easting span, from the leftmost of the two left corners to the rightmost of
    ''' the two right corners, and -1 for an invalid or Nothing box. Example: lower-left 100,
    ''' upper-left 90, lower-right 300 and upper-right 310 give 310 - 90 = 220.
    ''' </summary>
    Public Shared Function GetMaxEastingDistance(utmBB As IBoundingBox(Of PlanePoint)) As Double
        If IsValidUTMBoundingBox(utmBB) Then
            Dim minEasting As Double = If(utmBB.LowerLeft.Easting < utmBB.UpperLeft.Easting, utmBB.LowerLeft.Easting, utmBB.UpperLeft.Easting)
            Dim maxEasting As Double = If(utmBB.LowerRight.Easting > utmBB.UpperRight.Easting, utmBB.LowerRight.Easting, utmBB.UpperRight.Easting)

            Return maxEasting - minEasting
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Measures northings the same way, from the lowest of the two lower corners to the highest of
    ''' the two upper corners, and returns -1 when the box fails validation.
    ''' </summary>
    Public Shared Function GetMaxNorthingDistance(utmBB As IBoundingBox(Of PlanePoint)) As Double
        If IsValidUTMBoundingBox(utmBB) Then
            Dim minNorthing As Double = If(utmBB.LowerLeft.Northing < utmBB.LowerRight.Northing, utmBB.LowerLeft.Northing, utmBB.LowerRight.Northing)
            Dim maxNorthing As Double = If(utmBB.UpperLeft.Northing > utmBB.UpperRight.Northing, utmBB.UpperLeft.Northing, utmBB.UpperRight.Northing)

            Return maxNorthing - minNorthing

        End If

        Return -1
    End Function

    ''' <summary>
    ''' Determines whether the specified value is a valid UTM bounding box.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <returns><c>true</c> if the specified value is a valid UTM bounding box; otherwise, false.</returns>
    Public Shared Function IsValidUTMBoundingBox(value As IBoundingBox(Of PlanePoint)) As Boolean
        ' All four zones must be equal, checked as a chain from lower-left to upper-left. Both
        ' right eastings must be strictly greater than both left eastings, and both upper
        ' northings strictly greater than both lower northings. Equal values fail, so a zero-width
        ' or zero-height box is invalid, and Nothing returns False.
        If value IsNot Nothing Then
            If value.LowerLeft.Zone = value.LowerRight.Zone And value.LowerRight.Easting > value.LowerLeft.Easting Then
                If value.LowerRight.Zone = value.UpperRight.Zone And value.UpperRight.Northing > value.LowerRight.Northing And value.UpperRight.Northing > value.LowerLeft.Northing And value.UpperRight.Easting > value.LowerLeft.Easting Then
                    Return value.UpperRight.Zone = value.UpperLeft.Zone And value.UpperLeft.Easting < value.UpperRight.Easting And value.UpperLeft.Easting < value.LowerRight.Easting And value.UpperLeft.Northing > value.LowerLeft.Northing And value.UpperLeft.Northing > value.LowerRight.Northing
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Applies the same rules as the PlanePoint overload, read from the UTMZone, UTMEasting and
    ''' UTMNorthing members.
    ''' </summary>
    Public Shared Function IsValidUTMBoundingBox(value As IBoundingBox(Of VectorLayerPoint)) As Boolean
        If value IsNot Nothing Then
            If value.LowerLeft.UTMZone = value.LowerRight.UTMZone And value.LowerRight.UTMEasting > value.LowerLeft.UTMEasting Then
                If value.LowerRight.UTMZone = value.UpperRight.UTMZone And value.UpperRight.UTMNorthing > value.LowerRight.UTMNorthing And value.UpperRight.UTMNorthing > value.LowerLeft.UTMNorthing And value.UpperRight.UTMEasting > value.LowerLeft.UTMEasting Then
                    Return value.UpperRight.UTMZone = value.UpperLeft.UTMZone And value.UpperLeft.UTMEasting < value.UpperRight.UTMEasting And value.UpperLeft.UTMEasting < value.LowerRight.UTMEasting And value.UpperLeft.UTMNorthing > value.LowerLeft.UTMNorthing And value.UpperLeft.UTMNorthing > value.LowerRight.UTMNorthing
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Determines whether the specified value is a valid geodetic bounding box.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <returns><c>true</c> if the specified value is a valid geodetic bounding box; otherwise, false.</returns>
    Public Shared Function IsValidGeodeticBoundingBox(value As IBoundingBox(Of GeodeticPoint)) As Boolean
        ' Applies the same strict left-right and lower-upper ordering as the UTM checks to
        ' longitude and latitude, with no zone comparison.
        If value IsNot Nothing Then
            If value.LowerRight.Lon > value.LowerLeft.Lon Then
                If value.UpperRight.Lat > value.LowerRight.Lat And value.UpperRight.Lat > value.LowerLeft.Lat And value.UpperRight.Lon > value.LowerLeft.Lon Then
                    Return value.UpperLeft.Lon < value.UpperRight.Lon And value.UpperLeft.Lon < value.LowerRight.Lon And value.UpperLeft.Lat > value.LowerLeft.Lat And value.UpperLeft.Lat > value.LowerRight.Lat
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Gets the center of the specified bounding box.
    ''' </summary>
    ''' <param name="utmBB">The bounding box.</param>
    ''' <returns>PlanePoint.</returns>
    Public Shared Function GetCenter(utmBB As IBoundingBox(Of PlanePoint)) As PlanePoint
        ' Returns the midpoint of the lower-left and upper-right corners in the lower-left zone,
        ' and raises ArgumentException for invalid or Nothing input. Example: corners (500000,
        ' 5400000) and (502000, 5404000) give (501000, 5402000).
        If IsValidUTMBoundingBox(utmBB) Then
            Return New PlanePoint With {
                .Zone = utmBB.LowerLeft.Zone,
                .Easting = (utmBB.LowerLeft.Easting + utmBB.UpperRight.Easting) / 2,
                .Northing = (utmBB.LowerLeft.Northing + utmBB.UpperRight.Northing) / 2
            }
        Else
            Throw New ArgumentException
        End If
    End Function

    ''' <summary>
    ''' Aligns given bounding box to 1KM
    ''' </summary>
    Public Shared Function AlignBoundingBox(bb As BoundingBox(Of VectorLayerPoint)) As BoundingBox(Of VectorLayerPoint)
        ' Only the lower-left and upper-right corners are read, and the zone comes from the
        ' lower-left. The other two corners are rebuilt from these values, so the result is always
        ' an axis-aligned rectangle.
        Dim zn As Short = bb.LowerLeft.UTMZone
        ' Lower-left coordinates round up and upper-right ones round down to a multiple of 1000,
        ' so the box shrinks inward onto the grid. Example: easting 500250 becomes 501000 and
        ' easting 503800 becomes 503000.
        Dim llEast As Double = Math.Ceiling(bb.LowerLeft.UTMEasting / 1000) * 1000
        Dim llNor As Double = Math.Ceiling(bb.LowerLeft.UTMNorthing / 1000) * 1000
        Dim urEast As Double = Math.Floor(bb.UpperRight.UTMEasting / 1000) * 1000
        Dim urNor As Double = Math.Floor(bb.UpperRight.UTMNorthing / 1000) * 1000

        Dim ll As New VectorLayerPoint(zn, UTMEasting:=llEast, UTMNorthing:=llNor)
        Dim lr As New VectorLayerPoint(zn, UTMEasting:=urEast, UTMNorthing:=llNor)
        Dim ur As New VectorLayerPoint(zn, UTMEasting:=urEast, UTMNorthing:=urNor)
        Dim ul As New VectorLayerPoint(zn, UTMEasting:=llEast, UTMNorthing:=urNor)

        ' The result is not validated: a box that contains no whole 1000 step, such as eastings
        ' 500100 to 500900, comes back with lower-left 501000 and upper-right 500000.
        Return New BoundingBox(Of VectorLayerPoint)(ll, lr, ur, ul)
    End Function
End Class
