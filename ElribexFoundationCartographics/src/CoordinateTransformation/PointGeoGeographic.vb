' Holds a longitude, latitude and height as public fields of a value type, printable as text and
' compared by exact equality of all three fields.
Imports Elribex.Foundation.Geometry.TwoD


Namespace CoordinateTransformation



    Public Structure PointGeoGeographic

        '------------------------
        ' Properties
        '------------------------


        Public Longitude As Double
        Public Latitude As Double

        ''' <summary>
        ''' dummy
        ''' </summary>
        Public Height As Double

        '------------------------
        ' Constructors
        '------------------------
        ''' <summary>
        ''' initializes a new PointGeo with Longitude and Latitude
        ''' </summary>
        Public Sub New(Longitude As Double, Latitude As Double)
            ' Longitude comes first in both constructors, unlike the latitude-first order of the
            ' projecting PlanePoint constructor.
            Me.Longitude = Longitude
            Me.Latitude = Latitude
            Me.Height = 0
        End Sub
        Public Sub New(Longitude As Double, Latitude As Double, Height As Double)
            Me.Longitude = Longitude
            Me.Latitude = Latitude
            Me.Height = Height
            Me.Height = 0
        End Sub

        '------------------------
        ' Methods
        '------------------------


        Public Overrides Function ToString() As String
            ' Numbers are formatted with the current culture, so the decimal separator follows the
            ' machine's settings.
            Return "Lon = " & Longitude.ToString & " Lat = " & Latitude.ToString & " H = " & Height.ToString
        End Function

        '------------------------
        ' Operators
        '------------------------
        Public Shared Operator =(ByVal P1 As PointGeoGeographic, ByVal P2 As PointGeoGeographic) As Boolean
            ' Comparison is exact floating-point equality: values that differ only by rounding, or
            ' any NaN field, make the points unequal.
            If P1.Latitude = P2.Latitude AndAlso P1.Longitude = P2.Longitude AndAlso P1.Height = P2.Height Then
                Return True
            Else
                Return False
            End If
        End Operator

        ''' <summary>
        ''' Exact negation of the equality operator, so for any pair exactly one of the two returns
        ''' True.
        ''' </summary>
        Public Shared Operator <>(ByVal P1 As PointGeoGeographic, ByVal P2 As PointGeoGeographic) As Boolean
            If P1.Latitude = P2.Latitude AndAlso P1.Longitude = P2.Longitude AndAlso P1.Height = P2.Height Then
                Return False
            Else
                Return True
            End If
        End Operator

    End Structure
End Namespace
