' Describes a rectangle in the grid plane as a lower-left Location point plus a two-dimensional
' Size, and derives every edge and corner by adding the size to the location. It carries no zone,
' and the Height of Location plays no part in any edge.
Imports Elribex.Foundation.Geometry

Namespace CoordinateTransformation


    Public Structure RectangleGeoUTM

        '------------------------
        ' Properties
        '------------------------
        Public Location As PointGeoUTM
        Public Size As TwoD.Struct.Size


        '------------------------
        ' Constructors
        '------------------------
        Public Sub New(Location As PointGeoUTM, Size As TwoD.Struct.Size)
            Me.Location = Location
            Me.Size = Size
        End Sub
        Public Sub New(ByVal Easting As Double, ByVal Northing As Double, ByVal Width As Double, ByVal Height As Double)
            ' The two-argument PointGeoUTM leaves the Height of Location as NaN.
            Me.Location = New PointGeoUTM(Easting, Northing)
            Me.Size = New TwoD.Struct.Size(Width, Height)
        End Sub
        Public Sub New(ByVal EdgeLowerLeft As PointGeoUTM, ByVal EdgeUpperRight As PointGeoUTM)
            Me.Location = EdgeLowerLeft
            ' Size is the corner difference, so an upper-right corner left of or below the
            ' lower-left one gives a negative width or height; Right and Ceiling still return that
            ' corner, e.g. lower-left easting 10 and upper-right easting 4 give width -6 and Right
            ' 4.
            Me.Size = New TwoD.Struct.Size(EdgeUpperRight.Easting - EdgeLowerLeft.Easting, EdgeUpperRight.Northing - EdgeLowerLeft.Northing)
        End Sub
        '------------------------
        ' Methods
        '------------------------

        Public Overrides Function ToString() As String
            Return Me.Location.ToString & " " & Me.Size.ToString
        End Function


        Public Function LocationToPointD() As TwoD.Struct.Point
            Dim Result As New TwoD.Struct.Point(Me.Location.Easting, Me.Location.Northing)
            Return Result
        End Function


        ''' <summary>
        ''' Returns the same point as LocationToPointD.
        ''' </summary>
        Public Function EdgeLowerLeft() As TwoD.Struct.Point
            Dim Result As New TwoD.Struct.Point(Me.Location.Easting, Me.Location.Northing)
            Return Result
        End Function


        Public Function EdgeUpperRight() As TwoD.Struct.Point
            Dim Result As New TwoD.Struct.Point(Me.Location.Easting + Me.Size.width, Me.Location.Northing + Me.Size.height)
            Return Result
        End Function


        ''' <summary>
        ''' Top edge, e.g. Northing 5,580,000 with size height 1,000 gives 5,581,000.
        ''' </summary>
        Public Function Ceiling() As Double
            Return Me.Location.Northing + Me.Size.height
        End Function


        Public Function Bottom() As Double
            Return Me.Location.Northing
        End Function


        Public Function Left() As Double
            Return Me.Location.Easting
        End Function


        Public Function Right() As Double
            Return Me.Location.Easting + Me.Size.width
        End Function


        Public Function Width() As Double
            Return Me.Size.width
        End Function


        ''' <summary>
        ''' Northing extent of the size, not the Height of Location.
        ''' </summary>
        Public Function Height() As Double
            Return Me.Size.height
        End Function


    End Structure


End Namespace
