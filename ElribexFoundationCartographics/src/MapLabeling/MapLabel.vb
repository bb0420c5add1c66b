' Defines map labels that tie a named drawing label to a geographic point, a style and a set of
' computed rendering geometry. It also defines MapLabels, a name-keyed collection that creates and
' owns them. A MapLabel builds its own MapLabelGeoPoint, MapLabelStyle and MapLabelRendering when
' constructed, and MapLabels.AddNewLabel then swaps in the caller's point and sets the back
' reference to the collection. The point type lives on the geo point's CalculationPoint, and
' changing it through MapLabel also pushes the matching design into the style.
Imports Elribex.Foundation.Basics
Imports System.Drawing
Imports Elribex.Foundation.Drawing
Imports System.Drawing.Drawing2D
Imports Elribex.Foundation.Drawing.DrawLabel

Namespace MapLabeling

    Public Class MapLabel
        Inherits DrawLabel

        ''' <summary>
        ''' Visual Basic runs field initializers right after MyBase.New and before the rest of this
        ''' body, so the declarations below that default to Nothing do not undo what Init creates.
        ''' </summary>
        Public Sub New(ByVal Name As String)
            MyBase.New(Name)
            _LabelName = Name
            Init()
        End Sub

        Private Sub Init()
            _MapPoint = New MapLabelGeoPoint
            _Style = New MapLabelStyle(Me)
            _Text = MyBase.LabelName
            _Rendering = New MapLabelRendering(_Style)
        End Sub

        Private _LabelName As String = ""

        Private _ParentMapLabels As MapLabels = Nothing
        Public Property ParentMapLabels As MapLabels
            Get
                Return _ParentMapLabels
            End Get
            Set(value As MapLabels)
                _ParentMapLabels = value
            End Set
        End Property

        Dim gmapMarker As Object = Nothing
        Public Property Marker As Object
            Get
                Return gmapMarker
            End Get
            Set(value As Object)
                gmapMarker = value
            End Set
        End Property


        Private _NoTextOutput As Boolean = False
        Public Property NoTextOutput As Boolean
            Get
                Return _NoTextOutput
            End Get
            Set(value As Boolean)
                _NoTextOutput = value
            End Set
        End Property

        ''' <summary>
        ''' Init creates a private point, but AddNewLabel replaces it with the caller's instance, so
        ''' the label and the creating code then share one point.
        ''' </summary>
        Private _MapPoint As MapLabelGeoPoint = Nothing
        Public Property MapPoint As MapLabelGeoPoint
            Get
                Return _MapPoint
            End Get
            Set(value As MapLabelGeoPoint)
                _MapPoint = value
            End Set
        End Property

        Private _Text As String = String.Empty

        Private _Rendering As MapLabelRendering = Nothing
        Public ReadOnly Property Rendering As MapLabelRendering
            Get
                Return _Rendering
            End Get
        End Property

        ''' <summary>
        ''' Assigning Nothing to the Point and Rectangle structures resets the join points and
        ''' bounding box to Point.Empty and Rectangle.Empty. Box compass and shift are then taken
        ''' from the current Style, which must not be Nothing.
        ''' </summary>
        Public Sub ApplyStyleToRendering()
            With _Rendering
                .JoinBegin = Nothing
                .JoinEnd = Nothing
                .BoundingBox = Nothing
                .BoxCompass = Style.Box.Adjustment
                .Shift = Style.Shift
            End With
        End Sub

        ''' <summary>
        ''' Reads and writes the type on MapPoint's CalculationPoint, which MapLabelGeoPoint creates
        ''' on first read; MapPoint and Style must not be Nothing. The setter always calls
        ''' ApplyPointtypeDesign, even when the value is unchanged.
        ''' </summary>
        Public Property PointType As CalculationPointType
            Get
                Return MapPoint.CalculationPoint.PointType
            End Get
            Set(value As CalculationPointType)
                MapPoint.CalculationPoint.PointType = value
                Style.ApplyPointtypeDesign(value)
            End Set
        End Property

        Private _Style As MapLabelStyle = Nothing
        Public Property Style As MapLabelStyle
            Get
                Return _Style
            End Get
            Set(value As MapLabelStyle)
                _Style = value
            End Set
        End Property

        Private _Visible As Boolean = True

        Private _IsUserdefined As Boolean = False
        Public Property IsUserDefined As Boolean
            Get
                Return _IsUserdefined
            End Get
            Set(bNewValue As Boolean)
                _IsUserdefined = bNewValue
            End Set
        End Property

        Private _IsTemporary As Boolean = False
        Public Property IsTemporary As Boolean
            Get
                Return _IsTemporary
            End Get
            Set(bNewValue As Boolean)
                _IsTemporary = bNewValue
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing for Nothing input. The copy is shallow: MapPoint, Style, Marker and
        ''' ParentMapLabels are the source's instances, while Rendering is the copy's own, built by
        ''' its constructor. Because PointType is set before Style, ApplyPointtypeDesign runs on the
        ''' copy's initial style, which the next assignment replaces with the source's style.
        ''' </summary>
        Public Shared Function GetFlatCopy(TheObject As MapLabel) As MapLabel
            Dim TheCopy As MapLabel = Nothing

            If Not TheObject Is Nothing Then
                TheCopy = New MapLabel(TheObject.LabelName)

                With TheCopy
                    .gmapMarker = TheObject.gmapMarker
                    .IsTemporary = TheObject.IsTemporary
                    .IsUserDefined = TheObject.IsUserDefined
                    .MapPoint = TheObject.MapPoint
                    .Marker = TheObject.Marker
                    .ParentMapLabels = TheObject.ParentMapLabels
                    .PointType = TheObject.PointType
                    .Style = TheObject.Style
                    .Text = TheObject.Text
                    .Visible = TheObject.Visible
                End With
            End If

            Return TheCopy
        End Function

    End Class

    Public Class MapLabelPicture
        Inherits DrawLabelPicture
    End Class

    Public Class MapLabelBox
        Inherits DrawLabelBox
    End Class

    ''' <summary>
    ''' Longitude and Latitude default to NaN, which stands for a coordinate that has not been set.
    ''' </summary>
    Public Class MapLabelGeoPoint

        Public Sub New()

        End Sub

        Private _CalculationPoint As CalculationPoint = Nothing
        ''' <summary>
        ''' Never returns Nothing: a missing point, including one cleared by assigning Nothing, is
        ''' replaced by a new CalculationPoint on the next read.
        ''' </summary>
        Public Property CalculationPoint As CalculationPoint
            Get
                If _CalculationPoint Is Nothing Then
                    _CalculationPoint = New CalculationPoint
                End If
                Return _CalculationPoint
            End Get
            Set(value As CalculationPoint)
                _CalculationPoint = value
            End Set
        End Property

        Private _Longitude As Double = Double.NaN
        Public Property Longitude As Double
            Get
                Return _Longitude
            End Get
            Set(value As Double)
                _Longitude = value
            End Set
        End Property

        Private _Latitude As Double = Double.NaN
        Public Property Latitude As Double
            Get
                Return _Latitude
            End Get
            Set(value As Double)
                _Latitude = value
            End Set
        End Property

        Public Property PointType As CalculationPointType
            Get
                Return CalculationPoint.PointType
            End Get
            Set(value As CalculationPointType)
                CalculationPoint.PointType = value
            End Set
        End Property

        ''' <summary>
        ''' TheObject must not be Nothing. The CalculationPoint goes through
        ''' CalculationPoint.GetFlatCopy rather than being shared, and reading it creates one on the
        ''' source if it had none. Coordinates are copied as values, so NaN stays NaN.
        ''' </summary>
        Public Shared Function GetFlatCopy(TheObject As MapLabelGeoPoint) As MapLabelGeoPoint
            Dim TheCopy As New MapLabelGeoPoint

            With TheCopy
                .CalculationPoint = CalculationPoint.GetFlatCopy(TheObject.CalculationPoint)
                .Latitude = TheObject.Latitude
                .Longitude = TheObject.Longitude
                .PointType = TheObject.PointType
            End With

            Return TheCopy
        End Function

    End Class

    ''' <summary>
    ''' Holds per-label drawing results such as the bounding box, join points, marker point, text
    ''' format and picture and symbol geometry. The constructor sets only the box, shift, join flag
    ''' and symbol path, and leaves the rest at their defaults.
    ''' </summary>
    Public Class MapLabelRendering

        Public Sub New(Style As MapLabelStyle)
            BoundingBox = Nothing
            Shift = 0
            NeedJoin = True
            SymbolPath = Nothing
        End Sub

        Public Property BoundingBox As Rectangle

        Public Property JoinBegin As Point

        Public Property JoinEnd As Point

        Public Property BoxCompass As Compass

        Public Property Shift As Integer

        Public Property NeedJoin As Boolean

        Public Property MarkerPoint As Point

        Public Property TextFormat As StringFormat

        Public Property SymbolRect As RectangleF

        Public Property PictureRect As RectangleF

        Public Property PictureBMP As Bitmap

        Public Property PicturedBMPScaledSize As SizeF

        Public Property PictureBMPOrigSize As SizeF

        Public Property SymbolPath As GraphicsPath

    End Class

    ''' <summary>
    ''' Keys use the dictionary's default string comparer, so label names are matched
    ''' case-sensitively.
    ''' </summary>
    Public Class MapLabels
        Public Sub New(OverlayName As String)
            _OverlayName = OverlayName
        End Sub

        Private _OverlayName As String = ""
        Public ReadOnly Property Overlayname As String
            Get
                Return _OverlayName
            End Get
        End Property

        ''' <summary>
        ''' Point must not be Nothing. In Visual Basic, a LabelName of Nothing compares equal to
        ''' "" and is replaced like an empty name. The fallback uses the current count, so with
        ''' 3 labels stored it yields "Label 3" unless that name is taken, in which case the
        ''' number is raised until the name is free.
        ''' </summary>
        Public Function AddNewLabel(LabelName As String, Point As MapLabelGeoPoint) As MapLabel
            If LabelName = "" Then
                If Point.CalculationPoint.Name = "" Then
                    Dim LabelIndex As Integer = _Labels.Count
                    Do While _Labels.ContainsKey("Label " + LabelIndex.ToString)
                        LabelIndex += 1
                    Loop
                    LabelName = "Label " + LabelIndex.ToString
                Else
                    LabelName = Point.CalculationPoint.Name
                End If
            End If

            Dim ThisLabel As MapLabel = Nothing
            ' For a name already stored, the existing label is returned unchanged; the passed
            ' Point is then ignored and no duplicate is made.
            If Not _Labels.ContainsKey(LabelName) Then
                ThisLabel = New MapLabel(LabelName)
                ThisLabel.MapPoint = Point
                ' Writing the type through the label triggers Style.ApplyPointtypeDesign, so the
                ' new label's style matches its point's type.
                ThisLabel.PointType = Point.PointType
                If Double.IsNaN(Point.Latitude) OrElse Double.IsNaN(Point.Longitude) Then
                    ThisLabel.MapPoint.Longitude = Point.Longitude
                    ThisLabel.MapPoint.Latitude = Point.Latitude
                End If
                ' The back reference lets a label reach the collection that created it.
                ThisLabel.ParentMapLabels = Me
                _Labels.Add(LabelName, ThisLabel)
            Else
                ThisLabel = _Labels(LabelName)
            End If

            Return ThisLabel
        End Function

        Private _Labels As New Dictionary(Of String, MapLabel)
        ''' <summary>
        ''' The live dictionary is returned, so labels added to it directly skip AddNewLabel's
        ''' naming and parent assignment.
        ''' </summary>
        Public ReadOnly Property Labels As Dictionary(Of String, MapLabel)
            Get
                Return _Labels
            End Get
        End Property

        Private _Visible As Boolean = True
        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
            End Set
        End Property

        Private _NoOverlap As Boolean = False
        Public Property NoOverlap As Boolean
            Get
                Return _NoOverlap
            End Get
            Set(value As Boolean)
                _NoOverlap = value
            End Set
        End Property

    End Class

End Namespace
