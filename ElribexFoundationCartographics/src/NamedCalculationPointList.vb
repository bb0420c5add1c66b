' Collects the contents of one calculation scene: points, pictures, lines, polygons and routes,
' together with display switches and a georeference that the constructor fixes at the WGS84
' origin. Adding a line registers both end points in PointList, skipping points already there.
' Routes and polygons keep their points inside their own objects and do not add them to PointList.
' Overloads that take points build, fill and append a new route or polygon, while overloads that
' take a finished object only append it.
Imports System.Drawing

Public Class NamedCalculationPointList
    Public Property GeoReferenceOf000WGS84 As GeoReferencePoint = Nothing

    Public Property UserData As Object = Nothing

    Public Property Name As String = ""

    Public Property Comment As String = ""

    Public Property WatermarkLogo As Bitmap = Nothing

    Public Property WatermarkVSNFD As Boolean = False

    Public Property RulerVisible As Boolean = False

    Public Property PointList As New List(Of CalculationPoint)

    Public Property PictureList As New List(Of MapPicture)

    Public Property Lines As New List(Of CalculationLine)

    Public Property Polies As New List(Of CalculationPolygon)

    Public Property Routes As New List(Of CalculationRoute)

    Public Property HideBackgroundMap As Boolean = False

    Public Property UTMGridVisible As Boolean = False

    Public Sub New()

        ' Die Geo-Referenz des ScheduleBed wird auf 0/0 zu WGS84 festgelegt. Dieser Punkt soll auch der
        ' Gausz-Gauss-Referenz 0/0 entsprechen, wodurch dieses Wertepaar gleichzeitig eine verschiebefreie
        ' UTM-Projektion in GK 3-Streifen repräsentiert
        GeoReferenceOf000WGS84 = New GeoReferencePoint
        ' Because the constructor replaces the Nothing default, every new instance starts with a
        ' georeference until a caller overwrites it.
        GeoReferenceOf000WGS84.GeoReferenceGEOWGS84 = New Location(0, 0, 0, 32, CoordinateTransformation.GeoProjection.GEO, CoordinateTransformation.GeoDatum.WGS84)
    End Sub

    ''' <summary>
    ''' Appends every point as given with no duplicate check, unlike AddLine.
    ''' </summary>
    Public Sub AddPointList(NewPointList As List(Of CalculationPoint))
        For Each ThePoint In NewPointList
            PointList.Add(ThePoint)
        Next
    End Sub

    ''' <summary>
    ''' Presence is tested with List.Contains, which uses the point type's Equals, so a point
    ''' already listed is not added twice. The new line gets an empty name.
    ''' </summary>
    Public Sub AddLine(P1 As CalculationPoint, P2 As CalculationPoint, Optional ByVal LineType As CalculationLineType = CalculationLineType.unspecified)
        If Not PointList.Contains(P1) Then
            PointList.Add(P1)
        End If
        If Not PointList.Contains(P2) Then
            PointList.Add(P2)
        End If

        Lines.Add(New CalculationLine(P1, P2, LineType, ""))
    End Sub

    Public Sub AddLine(Line As CalculationLine)
        If Not PointList.Contains(Line.P1) Then
            PointList.Add(Line.P1)
        End If
        If Not PointList.Contains(Line.P2) Then
            PointList.Add(Line.P2)
        End If

        Lines.Add(Line)
    End Sub

    Public Function AddRoute(RoutePoints As List(Of CalculationPoint), Name As String, Stroke As Pen, Brush As Brush) As CalculationRoute
        Dim NewRoute As New CalculationRoute(Name, Stroke, Brush)
        ' This overload always marks the route as a range line.
        NewRoute.Waytype = CalculationLineType.RangeLine
        NewRoute.AddPointList(RoutePoints)
        Routes.Add(NewRoute)
        Return NewRoute
    End Function

    Public Function AddRoute(RoutePoints As List(Of CalculationPoint),
                          Optional ByVal RouteType As CalculationLineType = CalculationLineType.unspecified,
                          Optional ByVal Name As String = "") As CalculationRoute
        Dim NewRoute = New CalculationRoute(RouteType, Name)

        NewRoute.AddPointList(RoutePoints)
        ' Waytype is assigned from RouteType after the points are added, in addition to being
        ' passed to the constructor.
        NewRoute.Waytype = RouteType

        Routes.Add(NewRoute)

        Return NewRoute
    End Function

    Public Sub AddRoute(Route As CalculationRoute)
        Routes.Add(Route)
    End Sub

    Public Function AddPolygon(PolygonPoints As List(Of CalculationPoint),
                             Optional ByVal PolygonType As CalculationPolygonType = CalculationPolygonType.unspecified,
                             Optional ByVal Name As String = "") As CalculationPolygon
        Dim NewPoly = New CalculationPolygon(PolygonType, Name)

        NewPoly.AddPointList(PolygonPoints)

        Polies.Add(NewPoly)

        Return NewPoly
    End Function

    Public Function AddPolygon(PolygonPoints As List(Of CalculationPoint), Name As String, Stroke As Pen, Brush As Brush) As CalculationPolygon
        Dim NewPoly As New CalculationPolygon(Name, Stroke, Brush)

        NewPoly.AddPointList(PolygonPoints)

        Polies.Add(NewPoly)

        Return NewPoly
    End Function


    ''' <summary>
    ''' Appends the polygon as it is; its points are not added to PointList.
    ''' </summary>
    Public Sub AddPolygon(Polygon As CalculationPolygon)
        Polies.Add(Polygon)
    End Sub

End Class
