' Represents a circle by its radius and centre point and computes area and circumference from the
' radius. It decides whether a point is inside or on the circle by comparing the point's distance
' from the centre with the radius. Shared helpers find a centre from a radius and two points on
' the circle (GetCircle builds on this), generate points along an arc for a polyline, and
' intersect the circle with an infinite straight line. The angle-based arc generator does the
' actual work; the point-based overload only converts its points to angles first.
Option Explicit On
Option Strict On

Namespace TwoD
    Namespace [Class]
        Public Class Circle
            ''' <summary>
            ''' The constructors store the radius without checks; only the Radius property setter
            ''' rejects negative values.
            ''' </summary>
            Private _Radius As Double
            Private _Centre As Point

            Public Sub New(Radius As Double)
                _Radius = Radius
                _Centre = New Point(0.0, 0.0)
            End Sub
            Public Sub New(Radius As Double, CentreX As Double, CentreY As Double)
                _Radius = Radius
                _Centre = New Point(CentreX, CentreY)
            End Sub
            Public Sub New(Radius As Double, Centre As Point)
                _Radius = Radius
                _Centre = Centre
            End Sub

            Public Property Radius As Double
                Get
                    Return _Radius
                End Get
                Set(value As Double)
                    ' Negative values are ignored and the old radius is kept; NaN fails the
                    ' comparison as well, so it is also ignored.
                    If value >= 0.0 Then _Radius = value
                End Set
            End Property

            Public Property CentreX As Double
                Get
                    Return _Centre.x
                End Get
                Set(value As Double)
                    _Centre.x = value
                End Set
            End Property
            Public Property CentreY As Double
                Get
                    Return _Centre.y
                End Get
                Set(value As Double)
                    _Centre.y = value
                End Set
            End Property
            Public Property Centre As Point
                Get
                    Return _Centre
                End Get
                Set(value As Point)
                    If value.IsValid Then _Centre = value
                End Set
            End Property

            Public Function GetArea() As Double
                Return Math.PI * (_Radius ^ 2)
            End Function
            Public Function GetCircumference() As Double
                Return 2 * Math.PI * _Radius
            End Function

            ''' <summary>
            ''' The boundary counts as inside: a point at exactly the radius from the centre returns
            ''' True.
            ''' </summary>
            Public Function IsPointInCircle(Point As Point) As Boolean
                Dim PointRadius As Double
                PointRadius = Point.GetDistanceBetweenPoints(_Centre, Point)
                If PointRadius <= _Radius Then Return True
                Return False
            End Function
            Public Function IsPointOnCircle(Point As Point) As Boolean
                Dim DeltaR As Double
                Dim d As Double = 0.000001
                DeltaR = Point.GetDistanceBetweenPoints(_Centre, Point) - Radius
                ' The distance may differ from Radius by d, so points computed on the circle
                ' with rounding still count; NaN gives False.
                If DeltaR < d And DeltaR > -d Then Return True
                Return False
            End Function

            ''' <summary>
            ''' midPoint is half of P1 to P2, so h is half the chord length. The centre lies
            ''' distMidtoCenter = Sqrt(R^2 - h^2) from the chord's midpoint, offset by v0 to one
            ''' side or the other. For example, P1 = (0,0), P2 = (6,0) and R = 5 give h = 3 and an
            ''' offset of 4. If R is smaller than h, no circle of that radius passes through both
            ''' points, and Nothing is returned.
            ''' </summary>
            Public Overloads Shared Function GetCircleCenter(Radius As Double, P1 As Point, P2 As Point, Optional ToTheLeftOfP1ToP2 As Boolean = False) As Point
                Dim midPoint As Vector
                Dim h As Double
                Dim distMidtoCenter As Double
                Dim v0 As Vector
                midPoint = (P2 - P1) / 2
                h = midPoint.Norm
                If Radius < h Then
                    Return Nothing
                End If
                distMidtoCenter = Math.Sqrt(Radius ^ 2 - h ^ 2)
                v0 = Vector.GetSwappedVector(midPoint)
                v0.x = -v0.x
                v0 *= (distMidtoCenter / h)
                ' The flag only chooses the sign of the perpendicular offset, which picks which of
                ' the two possible centres is returned.
                If ToTheLeftOfP1ToP2 = False Then
                    Return P1 + midPoint - v0
                Else
                    Return P1 + midPoint + v0
                End If
            End Function

            Public Overloads Shared Function GetCircle(Radius As Double, P1 As Point, P2 As Point, Optional ToTheLeftOfP1ToP2 As Boolean = False) As Circle
                ' Uses the centre from GetCircleCenter without checking it, so the result follows
                ' whatever that call returns.
                Return New Circle(Radius, GetCircleCenter(Radius, P1, P2, ToTheLeftOfP1ToP2))
            End Function

            Public Overloads Shared Function GetCircleSector(Circle As Circle, StartPoint As Point, EndPoint As Point, Optional CordAngle As Double = Math.PI / 100) As Point()
                Dim StartAngle As Double
                Dim EndAngle As Double
                StartAngle = (StartPoint - Circle.Centre).GetAngleReOrigin
                ' With no end point, the arc ends at angle Pi.
                If IsNothing(EndPoint) Then
                    EndAngle = Math.PI
                Else
                    EndAngle = (EndPoint - Circle.Centre).GetAngleReOrigin
                End If
                Return GetCircleSector(Circle, StartAngle, EndAngle, CordAngle)
            End Function
            ''' <summary>
            ''' Produces points spaced CordAngle apart on the circle, from StartAngle to EndAngle.
            ''' The default arguments cover the whole circle in steps of Pi/100.
            ''' </summary>
            Public Overloads Shared Function GetCircleSector(Circle As Circle, Optional StartAngle As Double = 0, Optional EndAngle As Double = 2 * Math.PI, Optional CordAngle As Double = Math.PI / 100) As Point()
                Dim finished As Boolean = False
                Dim AcutalAngle As Double
                Dim iPoint As Integer
                Dim MaxPoint As Integer
                Dim Ret() As Point

                ' Sizes the array with 10 spare slots beyond the number of steps; it is trimmed
                ' once the real point count is known. For the defaults, 2*Pi divided by Pi/100 is
                ' 200 steps, so 211 slots are allocated.
                MaxPoint = Math.Abs(CInt((EndAngle - StartAngle) / CordAngle) + 10)
                ReDim Ret(MaxPoint)
                iPoint = -1
                AcutalAngle = StartAngle - CordAngle

                Do
                    AcutalAngle += CordAngle
                    ' The step that would pass EndAngle is clamped to it, so the last point is
                    ' always exactly at EndAngle. If EndAngle is below StartAngle, the very first
                    ' step clamps and only one point is returned.
                    If AcutalAngle > EndAngle Then
                        AcutalAngle = EndAngle
                        finished = True
                    End If
                    iPoint += 1
                    Ret(iPoint) = New Point(Circle.Centre.x + Circle.Radius * Math.Cos(AcutalAngle),
                                      Circle.Centre.y + Circle.Radius * Math.Sin(AcutalAngle))
                Loop Until finished
                ' Shrinks the array to the points actually produced, keeping their values.
                ReDim Preserve Ret(iPoint)
                Return Ret
            End Function

            Public Shared Function GetCrossPointCircleWithStraightline(line As Line, circle As Circle) As List(Of Point)
                Dim R As New List(Of Point)
                ' A vertical line has no slope, and a line whose two points coincide gives no
                ' intersections at all.
                If line.P1.x = line.P0.x Then
                    If line.P1.y = line.P0.y Then
                        Return R
                    Else
                        ' Swapping x and y in both the line and the circle turns a vertical line
                        ' into a horizontal one. The recursive call can therefore use the slope
                        ' formula, and each result is swapped back.
                        Dim drehstraight As New Line(line.P0.y, line.P0.x, line.P1.y, line.P1.x)
                        Dim drehcircle As New Circle(circle.Radius, circle.Centre.y, circle.Centre.x)
                        Dim drehcross As List(Of Point) = GetCrossPointCircleWithStraightline(drehstraight, drehcircle)
                        For Each crossPoint As Point In drehcross
                            Dim Point As New Point(crossPoint.y, crossPoint.x)
                            R.Add(Point)
                        Next
                        Return R
                    End If
                End If
                ' On the line y = alpha*x + beta. Substituting into the circle equation and
                ' dividing by R0 = 1 + alpha^2 gives x^2 + 2*P*x + Q = 0, so x = -P ± Sqrt(P^2 -
                ' Q).
                Dim alpha As Double = (line.P1.y - line.P0.y) / (line.P1.x - line.P0.x)
                Dim beta As Double = line.P1.y - alpha * line.P1.x
                Dim R0 As Double = 1 + alpha ^ 2
                Dim P As Double = (alpha * beta - circle.Centre.x - alpha * circle.Centre.y) / R0
                Dim Q As Double = (circle.Centre.x ^ 2 + circle.Centre.y ^ 2 - circle.Radius ^ 2 - 2 * beta * circle.Centre.y + beta ^ 2) / R0
                Dim delta As Double = P ^ 2 - Q
                ' A negative discriminant means no intersection, a positive one means two, and
                ' exactly zero means a tangent with one point. Example: the line through (-5,0)
                ' and (5,0) with the unit circle at the origin gives P = 0, Q = -1 and delta = 1,
                ' so x = ±1.
                If delta < 0 Then
                    Return R
                ElseIf delta > 0 Then
                    Dim sdelta As Double
                    Dim x1 As Double
                    Dim y1 As Double
                    Dim x2 As Double
                    Dim y2 As Double
                    sdelta = Math.Sqrt(delta)
                    x1 = -P + sdelta
                    y1 = alpha * x1 + beta
                    x2 = -P - sdelta
                    y2 = alpha * x2 + beta
                    R.Add(New Point(x1, y1))
                    R.Add(New Point(x2, y2))
                    Return R
                Else
                    Dim x1 As Double
                    Dim y1 As Double
                    x1 = -P
                    y1 = alpha * x1 + beta
                    R.Add(New Point(x1, y1))
                    Return R
                End If
            End Function


        End Class
    End Namespace
End Namespace
