' Represents a point in a zoned plane grid: the zone is kept in mZone, and easting, northing and
' height in the inherited x, y and z fields. A point can come from plain values, from a copy, from
' a latitude/longitude pair projected through CoordinateSystems.ProjectSPH2UTM, or from parsed
' text such as "32N 564860,89 5580864,08". Southern points are kept with a negative northing:
' parsing subtracts 10,000,000 for an "S" zone letter, and ToString adds it back. GetGeodeticPoint
' caches its projection back to latitude/longitude, and every property setter drops that cache so
' a changed point is never answered from stale data.
Imports System.Globalization

Namespace CoordinateTransformation


    '------------------------
    ' Declaration
    '------------------------
    <Runtime.Serialization.DataContract([Namespace]:="http://mapping.example/foundation/cartographics/coordinatetransformation",
        Name:="PlanePoint")>
    Public Class PlanePoint

        Inherits Foundation.Geometry.ThreeD.Class.Point
        Implements Foundation.Basics.IDeepCloneAndDeepCopy(Of PlanePoint)

        ''' <summary>
        ''' Zone number without the hemisphere letter; it is 0 after the parameterless constructor.
        ''' </summary>
        Protected mZone As Short = 0
        ''' <summary>
        ''' store the corresponding geodetic point for repeated call
        ''' </summary>
        Private geodetic As GeodeticPoint = Nothing
        ''' <summary>
        ''' Datum that the cached geodetic point was computed with; it only matters while geodetic
        ''' is set, since the setters clear geodetic but leave this value behind.
        ''' </summary>
        Private geodeticDatum As GeoDatum

        '------------------------
        ' Constructors
        '------------------------

        Public Sub New()

            mZone = 0
            x = 0
            y = 0
            z = 0

        End Sub

        Public Sub New(ByVal Zone As Short, ByVal Easting As Double, ByVal Northing As Double)

            mZone = Zone
            x = Easting
            y = Northing
            z = 0

        End Sub

        Public Sub New(ByVal Zone As Short, ByVal Easting As Double, ByVal Northing As Double, ByVal Height As Double)

            mZone = Zone
            x = Easting
            y = Northing
            z = Height

        End Sub

        ''' <summary>
        ''' Copies the four values only; the cache starts empty, so the copy projects again on its
        ''' first GetGeodeticPoint call.
        ''' </summary>
        Public Sub New(ByVal source As PlanePoint)
            Me.mZone = source.Zone
            Me.x = source.Easting
            Me.y = source.Northing
            Me.z = source.Height
        End Sub

        Public Sub New(ByVal lat As Double, ByVal lon As Double, ByVal Datum As GeoDatum, Optional ByVal DestinationZone As Short = 0)

            ' The projection call takes longitude first, the reverse of this constructor's order,
            ' and x, y and mZone get no value here other than through it; DestinationZone 0 is
            ' passed when none is given.
            Call CoordinateSystems.ProjectSPH2UTM(lon, lat, x, y, mZone, Datum, DestinationZone)
            z = 0

        End Sub

        '------------------------
        ' Properties
        '------------------------
        <Runtime.Serialization.DataMember(name:="Easting")>
        Public Property Easting As Double
            Get
                Return x
            End Get
            Set(value As Double)
                x = value
                ' Clearing the cache on every coordinate change forces GetGeodeticPoint to project
                ' again instead of returning the old position.
                geodetic = Nothing
            End Set
        End Property

        <Runtime.Serialization.DataMember(name:="Northing")>
        Public Property Northing As Double
            Get
                Return y
            End Get
            Set(value As Double)
                y = value
                geodetic = Nothing
            End Set
        End Property

        <Runtime.Serialization.DataMember(name:="Height")>
        Public Property Height As Double
            Get
                Return z
            End Get
            Set(value As Double)
                z = value
                geodetic = Nothing
            End Set
        End Property

        <Runtime.Serialization.DataMember(name:="Zone")>
        Public Property Zone As Short
            Get
                Return mZone
            End Get
            Set(value As Short)
                mZone = value
                geodetic = Nothing
            End Set
        End Property

        '------------------------
        ' Methods
        '------------------------

        ''' <summary>
        ''' parse utm string to PlanePoint
        ''' </summary>
        ''' <param name="UTMCoord">format: e.g. "32N 564860,890254331 5580864,08436107"</param>
        Public Sub New(UTMCoord As String)
            Try
                Dim s(4) As String
                ' Fields are separated by single spaces: a doubled space yields an empty token and
                ' shifts easting and northing, and fewer than three tokens fail on the index and
                ' end in the exception below.
                s = UTMCoord.Split(" ")
                ' Drops the trailing hemisphere letter and converts the rest to Short, e.g. "32N"
                ' gives 32.
                Me.mZone = Microsoft.VisualBasic.Left(s(0), s(0).Length - 1)
                ' A comma is read as a German decimal separator, so "564860,890254331" becomes
                ' 564860.890254331; without a comma the current culture decides.
                If s(1).Contains(",") Then
                    Me.x = Convert.ToDouble(s(1), New CultureInfo("de-DE"))
                Else
                    Me.x = Convert.ToDouble(s(1))
                End If

                If s(2).Contains(",") Then
                    Me.y = Convert.ToDouble(s(2), New CultureInfo("de-DE"))
                Else
                    Me.y = Convert.ToDouble(s(2))
                End If

                ' Southern example: "33S 500000 6000000" stores Northing -4,000,000.
                If s(0).Substring(s(0).Length - 1) = "S" Then
                    Me.y = Me.y - 10000000
                End If

                ' Height is read only when the text contains "Höhe:", taking the part after the
                ' colon of the fourth token, e.g. "Höhe:120" gives 120.
                If UTMCoord.Contains("Höhe:") Then
                    Me.z = s(3).Split(":")(1)
                End If
            Catch ex As Exception
                ' Every failure, whether a missing token or a bad number, becomes this one
                ' exception, and the original exception is not attached.
                Throw New Exception("Keine gültige UTM-Koordinate bzw. nicht im richtigen Format")
            End Try

        End Sub

        ''' <summary>
        ''' Reverses the southern offset, e.g. Northing -4,000,000 prints as the zone, "S" and
        ''' 6000000; numbers use the current culture, and height is written as a bare fourth token
        ''' without the "Höhe:" prefix that the string constructor looks for.
        ''' </summary>
        Public Overrides Function ToString() As String

            Dim pre As String
            Dim north As Double = Northing
            If north < 0 Then
                north = north + 10000000
                pre = "S"
            Else
                pre = "N"
            End If

            Return CStr(Zone) & pre & " " & Easting & " " & north & " " & Height
        End Function

        ''' <summary>
        ''' The result is cached on the first call. Later calls return the cached point when they
        ''' pass the same Datum; a different Datum recomputes it, and the setters clear it.
        ''' </summary>
        Public Function GetGeodeticPoint(Optional ByVal Datum As GeoDatum = GeoDatum.WGS84) As GeodeticPoint
            ' Projects again when nothing is cached or a different datum is asked for.
            If geodetic Is Nothing OrElse geodeticDatum <> Datum Then
                geodetic = CoordinateSystems.ProjectUTM2SPH(Me, Datum)
                geodeticDatum = Datum
                ' The plane height is copied onto the projected point after the projection.
                geodetic.Height = Height
            End If
            ' Callers get the cached instance itself, so changes they make to it show up in later
            ' calls until a setter clears the cache.
            Return geodetic
        End Function

        Public Shared Function GetDistance(ByVal Point1 As PlanePoint, ByVal Point2 As PlanePoint) As Double
            Dim DistanceX As Double
            Dim DistanceY As Double
            Dim Distance As Double = 0
            ' Points in different zones give 0, which cannot be told apart from two equal points;
            ' height is ignored, e.g. (500000, 100) and (500003, 104) give 5.
            If Point1.Zone = Point2.Zone Then
                DistanceX = ((Point1.Easting - Point2.Easting) ^ 2)
                DistanceY = (Point1.Northing - Point2.Northing) ^ 2
                Distance = Math.Sqrt(DistanceX + DistanceY)
            End If
            Return Distance
        End Function

        Public Shared Function GetPoint(source As PlanePoint, width As Double, angle As Double) As PlanePoint
            ' The angle is in degrees clockwise from grid north: sine moves easting and cosine
            ' moves northing, so width 10 at 90 degrees adds 10 to easting. The zone is kept even
            ' if the result lies past its edge, and the new height is 0.
            Return New PlanePoint(source.Zone, source.Easting + width * Math.Sin(angle / 180 * Math.PI), source.Northing + width * Math.Cos(angle / 180 * Math.PI))
        End Function

        Public Shared Function GetInfoText(ByVal PlanePoint As PlanePoint) As String
            Dim showText As String = ""
            With PlanePoint
                ' Lines are tab-aligned label and value pairs ending in CR LF, formatted with
                ' Format and no pattern.
                showText += "Zone: " & vbTab & vbTab & vbTab & Format(.Zone) & vbCrLf
                showText += "Easting:" & vbTab & vbTab & Format(.Easting) & vbCrLf
                showText += "Northing:" & vbTab & vbTab & Format(.Northing) & vbCrLf
                showText += "Height:" & vbTab & vbTab & Format(.Height) & vbCrLf
            End With
            Return showText
        End Function

        '------------------------
        'IDeepCloneAndDeepCopy
        '------------------------
        Public Sub DeepCopyInPlace(target As Object) Implements Foundation.Basics.IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' Accepts only a non-null PlanePoint and hands it to the typed overload; anything else
            ' ends in the forced exception.
            If target IsNot Nothing Then
                If TypeOf target Is PlanePoint Then
                    DeepCopyInPlace(DirectCast(target, PlanePoint))
                    Return
                End If
            End If
            Throw Foundation.Basics.ExceptionThrower.ForcedException(Nothing)
        End Sub
        Public Function DeepCopy() As PlanePoint Implements Foundation.Basics.IDeepCloneable(Of PlanePoint).DeepCopy
            Return New PlanePoint(Me)
        End Function
        Public Sub DeepCopyInPlace(target As PlanePoint) Implements Foundation.Basics.IDeepCloneAndDeepCopy(Of PlanePoint).DeepCopyInPlace
            If target IsNot Nothing Then
                ' Writing through the target's setters also clears the target's cached geodetic
                ' point.
                target.Zone = Me.Zone
                target.Northing = Me.Northing
                target.Easting = Me.Easting
                target.Height = Me.Height
            End If
        End Sub
        Public Function Clone() As Object Implements ICloneable.Clone
            Return DeepCopy()
        End Function

    End Class
End Namespace
