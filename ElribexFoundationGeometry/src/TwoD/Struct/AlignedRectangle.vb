' Models an axis-aligned rectangle as a corner point plus a width and height, and maps coordinates
' from another rectangle into this one. Each edge value is recomputed from the two fields on every
' call. Nothing keeps the size positive, so a negative width puts Right below Left. MapConformal
' moves a point to the source rectangle's lower-left corner, scales each axis by the ratio of the
' two sizes, then adds this rectangle's location.
Imports Elribex.Foundation.Geometry.TwoD

Namespace TwoD.Struct

Public Structure AlignedRectangle
    Public location As Point
    Public size As Size

#Region "Initialisierung"
    Public Sub New(in_location As Point, in_size As Size)
        location = in_location
        size = in_size
    End Sub
    ''' <summary>
    ''' Takes two opposite corners: (1, 2, 4, 6) gives location (1, 2) and size 3 by 4, while
    ''' swapped corners give a negative size.
    ''' </summary>
    Public Sub New(X1 As Double, Y1 As Double, X2 As Double, Y2 As Double)
        location = New Point(X1, Y1)
        size = New Size(X2 - X1, Y2 - Y1)
    End Sub
    Public Sub New(X As Double, Y As Double, Size As Size)
        location = New Point(X, Y)
        Me.size = Size
    End Sub
    Public Sub New(EdgeLowerLeft As Point, EdgeUpperRight As Point)
        Me.location = EdgeLowerLeft
        Me.size = New Size(EdgeUpperRight.x - EdgeLowerLeft.x, EdgeUpperRight.y - EdgeLowerLeft.y)
    End Sub
#End Region

#Region "RectangleEdge"
    Public Function Ceiling() As Double
        Return location.y + size.height
    End Function
    Public Function Bottom() As Double
        Return location.y
    End Function
    Public Function Left() As Double
        Return location.x
    End Function
    Public Function Right() As Double
        Return location.x + size.width
    End Function
    Public Function Width() As Double
        Return size.width
    End Function
    Public Function Height() As Double
        Return size.height
    End Function
#End Region

#Region "Auf anderes Rechteck bezügliches Zumm"
    Public Function MapConformal(PointInSecondaryRectangle As Point, SecondaryRectangle As AlignedRectangle, Optional FlipY As Boolean = False) As Point
        ' Only a size with both dimensions zero is rejected; if just one is zero, the Double
        ' division yields an infinite or NaN coordinate and does not throw.
        If Not SecondaryRectangle.size.IsEmpty Then
            ' Example: this rectangle at (0, 0) sized 100 by 50, source at (10, 10) sized 10 by 5,
            ' point (15, 12): x = 100 * 5 / 10 + 0 = 50 and, unflipped, y = 50 * 2 / 5 = 20.
            Dim PointX As Double = (Me.size.width * (PointInSecondaryRectangle.x - SecondaryRectangle.Left) / SecondaryRectangle.Width()) + Me.location.x
            Dim PointY As Double
            If FlipY Then
                ' With the same numbers and FlipY set, this gives 5 - (12 - 20) = 13, which the
                ' next step turns into 50 * 3 / 5 = 30.
                PointY = (SecondaryRectangle.size.height - (PointInSecondaryRectangle.y - (2 * SecondaryRectangle.location.y)))
            Else
                PointY = (PointInSecondaryRectangle.y)
            End If
            PointY = (Me.size.height * (PointY - SecondaryRectangle.Bottom) / SecondaryRectangle.Height()) + Me.location.y
            Return New Point(PointX, PointY)
        Else
            Return New Point(Double.NaN, Double.NaN)
        End If
    End Function
    Public Function MapConformal(PointInSecondaryRectangle() As Point, SecondaryRectangle As AlignedRectangle) As Point()
        ' IsArray is False for Nothing, so a missing array returns Nothing; an empty array gives
        ' an empty result, and FlipY is not offered here.
        If Not SecondaryRectangle.size.IsEmpty AndAlso IsArray(PointInSecondaryRectangle) Then
            Dim Result(PointInSecondaryRectangle.Length - 1) As Point
            Dim Faktor_x As Double = Me.size.width / SecondaryRectangle.Width()
            Dim Faktor_y As Double = Me.size.height / SecondaryRectangle.Height()
            For i As Integer = 0 To PointInSecondaryRectangle.Length - 1
                Dim PointX As Double = (Faktor_x * (PointInSecondaryRectangle(i).x - SecondaryRectangle.Left)) + Me.location.x
                Dim PointY As Double = (Faktor_y * (PointInSecondaryRectangle(i).y - SecondaryRectangle.Bottom)) + Me.location.y
                Result(i) = New Point(PointX, PointY)
            Next
            Return Result
        Else
            Return Nothing
        End If
    End Function
#End Region


    Public Overrides Function ToString() As String
        Return "Location " & location.ToString & " Size " & size.ToString
    End Function
End Structure

End Namespace
