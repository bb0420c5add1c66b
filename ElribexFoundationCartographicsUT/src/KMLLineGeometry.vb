''' <summary>
''' Read-only holders for KML drawing data. KMLLineGeometry carries a point sequence, its bounding
''' box and a KMLStyle, and marks itself as a polygon when the sequence closes on itself. KMLStyle
''' pairs a name with one KMLLineStyle and one KMLPolygonStyle. These two are plain sets of colours,
''' widths and fill or outline flags, fixed once their constructors return.
''' </summary>
Public Class KMLLineGeometry

    Public ReadOnly _kmlStyle As KMLStyle
    Public ReadOnly Points() As VectorLayerPoint
    Public ReadOnly BoundingBox As BoundingBox(Of VectorLayerPoint)
    Public ReadOnly IsPolygon As Boolean

    Public Sub New(ByVal kmlStyle As KMLStyle, ByVal points() As VectorLayerPoint, ByVal boundingBox As BoundingBox(Of VectorLayerPoint))
        ' At least two points and a style are required; a single point, an empty array, Nothing or
        ' a missing style all raise ArgumentNullException. The bounding box is stored without any
        ' check.
        If points?.Count > 1 And kmlStyle IsNot Nothing Then
            _kmlStyle = kmlStyle
            Me.Points = points
            Me.BoundingBox = boundingBox

            Dim startPoint As VectorLayerPoint = points.FirstOrDefault
            Dim endPoint As VectorLayerPoint = points.LastOrDefault

            ' Closure is judged on UTM easting and northing only, by exact equality; for example,
            ' a sequence that starts and ends at (500000, 5400000) is a polygon.
            If startPoint?.UTMEasting = endPoint?.UTMEasting And startPoint.UTMNorthing = endPoint.UTMNorthing Then
                Me.IsPolygon = True
            End If
        Else
            Throw New ArgumentNullException
        End If
    End Sub
End Class

Public Class KMLLineStyle

    Public ReadOnly Id As String
    Public ReadOnly Color As Integer
    Public ReadOnly OuterColor As Integer
    Public ReadOnly OuterWidth As Double
    Public ReadOnly Width As Double

    Public Sub New(ByVal id As String, ByVal color As Integer, ByVal outerColor As Integer, ByVal outerWidth As Double, ByVal width As Double)
        Me.Id = id
        Me.Color = color
        Me.OuterColor = outerColor
        Me.OuterWidth = outerWidth
        Me.Width = width
    End Sub
End Class

Public Class KMLStyle

    Public ReadOnly Name As String
    Public ReadOnly _kmlLineStyle As KMLLineStyle
    Public ReadOnly _kmlPolygonStyle As KMLPolygonStyle

    Public Sub New(ByVal name As String, ByVal kmlLineStyle As KMLLineStyle, ByVal kmlPolygonStyle As KMLPolygonStyle)
        ' If any argument is missing, the constructor returns without error and leaves all three
        ' fields at Nothing.
        If Not String.IsNullOrEmpty(name) And kmlLineStyle IsNot Nothing And kmlPolygonStyle IsNot Nothing Then
            Me.Name = name
            _kmlLineStyle = kmlLineStyle
            _kmlPolygonStyle = kmlPolygonStyle
        End If

    End Sub
End Class

Public Class KMLPolygonStyle

    Public ReadOnly Id As String
    Public ReadOnly Color As Integer
    Public ReadOnly Fill As Boolean
    Public ReadOnly Outline As Boolean
    Public ReadOnly OutlineColor As Integer

    Public Sub New(ByVal id As String, ByVal color As Integer, ByVal fill As Boolean, ByVal outline As Boolean, ByVal outlineColor As Integer)
        Me.Id = id
        Me.Color = color
        Me.OutlineColor = color
        Me.OutlineColor = outlineColor
        Me.Fill = fill
        Me.Outline = outline
    End Sub
End Class
