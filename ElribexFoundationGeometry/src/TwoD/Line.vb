' Represents a line by its two endpoints P0 and P1; the instance methods delegate to shared
' helpers that take a Line or two points. Intersection works at two levels. ExistCrossPointOfLines
' tests whether the two segments actually cross, and GetCrossPointOfStraightlines intersects the
' infinite lines through them. GetCrossPointOfLines calls the test first and only then computes
' the point. Mirroring projects a point onto the line's unit direction, and the bounding box is
' padded slightly.
Option Explicit On
Option Strict On

Namespace TwoD
    Namespace [Class]
        Public Class Line
            Protected myP0 As Point
            Protected myP1 As Point
            Public Sub New()
                myP0 = New Point
                myP1 = New Point
            End Sub
            Public Sub New(P0 As IPoint, P1 As IPoint)
                ' Copies the x and y of each argument into new Points, which requires them to
                ' implement IPoint_and_Vector.
                myP0 = New Point(CType(P0, IPoint_and_Vector).x, CType(P0, IPoint_and_Vector).y)
                myP1 = New Point(CType(P1, IPoint_and_Vector).x, CType(P1, IPoint_and_Vector).y)
            End Sub
            Public Sub New(P0X As Double, P0Y As Double, P1X As Double, P1Y As Double)
                myP0 = New Point(P0X, P0Y)
                myP1 = New Point(P1X, P1Y)
            End Sub
            Public Property P0 As Point
                Get
                    Return myP0
                End Get
                Set(value As Point)
                    myP0 = value
                End Set
            End Property
            Public Property P1 As Point
                Get
                    Return myP1
                End Get
                Set(value As Point)
                    myP1 = value
                End Set
            End Property
            Public Function BoundingBox() As Rectangle
                Return GetBoundingBox(Me)
            End Function
            Public Function Length() As Double
                Return GetLineLength(Me)
            End Function
            Public Function Middle() As Point
                Return GetLineMiddle(Me)
            End Function
            Public Function GetNormalizedLineVector() As Vector
                Return CType((myP1 - myP0).GetNormalized, Vector)
            End Function
            Public Function GetMirrorPoint(Point As Point) As Point
                Return GetMirrorPointReLine(Point, Me)
            End Function
            Public Function GetAngle() As Double
                Return myP1.GetAngleRePoint(myP0)
            End Function
            Public Overloads Shared Function GetLineLength(Line As Line) As Double
                Return GetLineLength(Line.P0, Line.P1)
            End Function
            Public Overloads Shared Function GetLineLength(P0 As Point, P1 As Point) As Double
                Return Point.GetDistanceBetweenPoints(P0, P1)
            End Function
            Public Overloads Shared Function GetLineMiddle(Line As Line) As Point
                Return GetLineMiddle(Line.P0, Line.P1)
            End Function
            ''' <summary>
            ''' Averages each coordinate, e.g. (0,0) and (4,2) give (2,1).
            ''' </summary>
            Public Overloads Shared Function GetLineMiddle(P0 As Point, P1 As Point) As Point
                Return New Point((P0.x + P1.x) / 2, (P0.y + P1.y) / 2)
            End Function
            ''' <summary>
            ''' Returns Nothing when both lines are vertical or have equal slopes, so parallel and
            ''' coincident lines give no point.
            ''' </summary>
            Public Overloads Shared Function GetCrossPointOfStraightlines(Straight0 As Line, Straight1 As Line) As Point
                Dim alpha0, alpha1 As Double
                Dim CrossPoint As Point
                CrossPoint = Nothing
                If Straight0.P0.x <> Straight0.P1.x Then    '   Geradengleichung für Straight0
                    alpha0 = (Straight0.P1.y - Straight0.P0.y) / (Straight0.P1.x - Straight0.P0.x)
                    If Straight1.P0.x <> Straight1.P1.x Then '   Geradengleichung für Straight1
                        alpha1 = (Straight1.P1.y - Straight1.P0.y) / (Straight1.P1.x - Straight1.P0.x)
                        If alpha0 <> alpha1 Then
                            CrossPoint = New Point()
                            ' Sets alpha0*(x - x0) + y0 equal to alpha1*(x - x1) + y1 and solves
                            ' for x. Example: (0,0)-(1,1) has alpha0 = 1 and (0,2)-(1,1) has
                            ' alpha1 = -1, giving x = 2/2 = 1 and y = 1.
                            CrossPoint.x = (alpha0 * Straight0.P0.x - alpha1 * Straight1.P0.x + Straight1.P0.y - Straight0.P0.y) / (alpha0 - alpha1)
                            CrossPoint.y = alpha0 * (CrossPoint.x - Straight0.P0.x) + Straight0.P0.y
                        End If
                    Else '   senkrechte Gerade Straight1
                        CrossPoint = New Point
                        ' When Straight1 is vertical, the crossing lies at its x, and y is taken
                        ' from Straight0's equation.
                        CrossPoint.x = Straight1.P0.x
                        CrossPoint.y = alpha0 * (CrossPoint.x - Straight0.P0.x) + Straight0.P0.y
                    End If
                Else ' senkrechte Gerade Straight
                    If Straight1.P0.x <> Straight1.P1.x Then '   Geradengleichung für Straight1
                        CrossPoint = New Point
                        CrossPoint.x = Straight0.P0.x
                        CrossPoint.y = (Straight1.P1.y - Straight1.P0.y) / (Straight1.P1.x - Straight1.P0.x) * (CrossPoint.x - Straight1.P0.x) + Straight1.P0.y
                    End If
                End If
                Return CrossPoint
            End Function
            ''' <summary>
            ''' Tests the two line segments, not infinite lines. A, C are Line1's ends and B, D are
            ''' Line0's ends.
            ''' </summary>
            Public Overloads Shared Function ExistCrossPointOfLines(Line0 As Line, Line1 As Line) As Boolean
                Dim Ax As Double = Line1.P0.x
                Dim Bx As Double = Line0.P0.x
                Dim Ay As Double = Line1.P0.y
                Dim By As Double = Line0.P0.y
                Dim Cx As Double = Line1.P1.x
                Dim Dx As Double = Line0.P1.x
                Dim Cy As Double = Line1.P1.y
                Dim Dy As Double = Line0.P1.y
                Dim d As Double = 0.000001
                Dim Bx_, By_, Dx_, Dy_, Ax_, Ay_, Cx_, Cy_ As Double
                Dim Sign1, Sign2, Sign3, Sign4 As Double
                ' Each segment's box is widened by d. If the boxes do not overlap, the segments
                ' cannot cross and the more expensive sign tests are skipped.
                Bx_ = Math.Min(Bx, Dx) - d
                By_ = Math.Min(By, Dy) - d
                Dx_ = Math.Max(Bx, Dx) + d
                Dy_ = Math.Max(By, Dy) + d
                Ax_ = Math.Min(Ax, Cx) - d
                Ay_ = Math.Min(Ay, Cy) - d
                Cx_ = Math.Max(Ax, Cx) + d
                Cy_ = Math.Max(Ay, Cy) + d
                If Bx_ <= Cx_ AndAlso Dx_ >= Ax_ AndAlso By_ <= Cy_ AndAlso Dy_ >= Ay_ Then
                    ' Sign1 and Sign2 are the signs of cross products that show on which side of
                    ' Line0 the points A and C lie. They must differ, so Line1 reaches across
                    ' Line0. A zero sign (a point lying on the line) also counts as differing from
                    ' ±1. When the segments are collinear, all signs are 0 and the result is
                    ' False.
                    Sign1 = Math.Sign((Ax - Bx) * (Dy - By) - (Ay - By) * (Dx - Bx))
                    Sign2 = Math.Sign((Cx - Bx) * (Dy - By) - (Cy - By) * (Dx - Bx))
                    If Sign1 <> Sign2 Then
                        ' The same side test with the roles swapped: B and D must lie on different
                        ' sides of Line1. Example: (0,0)-(2,2) against (0,2)-(2,0) gives Sign1 =
                        ' -1, Sign2 = 1, Sign3 = 1 and Sign4 = -1, so the result is True.
                        Sign3 = Math.Sign((Bx - Ax) * (Cy - Ay) - (By - Ay) * (Cx - Ax))
                        Sign4 = Math.Sign((Dx - Ax) * (Cy - Ay) - (Dy - Ay) * (Cx - Ax))
                        If Sign3 <> Sign4 Then
                            Return True
                        End If
                    End If
                End If
                Return False
            End Function
            ''' <summary>
            ''' Returns Nothing unless the segments cross, including when they are collinear and
            ''' overlap.
            ''' </summary>
            Public Overloads Shared Function GetCrossPointOfLines(Line0 As Line, Line1 As Line) As Point
                If ExistCrossPointOfLines(Line0, Line1) Then
                    Return GetCrossPointOfStraightlines(Line0, Line1)
                End If
                Return Nothing
            End Function
            Public Shared Function GetMirrorPointReLine(Point As Point, Line As Line) As Point
                Dim vLine As Vector
                Dim Projection As Double
                vLine = Line.GetNormalizedLineVector
                ' Projection is the distance along the line from P0 to the foot of the
                ' perpendicular from Point. The mirror image is twice that foot minus Point, i.e.
                ' 2*P0 + 2*Projection*vLine - Point. Example: the line (0,0)-(1,0) and point (3,4)
                ' give Projection = 3 and the result (3,-4).
                Projection = TwoD.Vector.GetSkalarProduct(Point - Line.P0, vLine)
                Return New Point(CType(Line.P0 * 2 - Point + vLine * (2 * Projection), IPoint_and_Vector))
            End Function
            Public Overloads Shared Function GetBoundingBox(Line As Line) As Rectangle
                ' Padding each side by Delta gives horizontal and vertical lines a non-zero height
                ' or width. Example: (0,0)-(2,0) gives x from -0.000001 to 2.000001 and y from
                ' -0.000001 to 0.000001.
                Dim Delta As Double = 0.000001
                Dim Xmin As Double
                Dim Xmax As Double
                Dim Ymin As Double
                Dim Ymax As Double
                Xmin = Math.Min(Line.P0.x, Line.P1.x)
                Xmax = Math.Max(Line.P0.x, Line.P1.x)
                Ymin = Math.Min(Line.P0.y, Line.P1.y)
                Ymax = Math.Max(Line.P0.y, Line.P1.y)
                ' The bounds are passed in the order Xmin, Xmax, Ymin, Ymax.
                Return New Rectangle(Xmin - Delta, Xmax + Delta, Ymin - Delta, Ymax + Delta)
            End Function

        End Class
    End Namespace
End Namespace
