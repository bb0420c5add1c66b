' Models an axis-aligned box in one plane zone as two PlanePoint corners, lower-left and
' upper-right, which its edge properties read and write directly. IsPointInRectangle and
' IntersectRectangles compare zones first and then edges, and the instance methods only forward to
' them with Me. Nothing enforces that left lies before right or bottom below top; a box with
' swapped edges contains no points and intersects nothing.
Namespace CoordinateTransformation


    Public Class PlaneRectangle

        ''' <summary>
        ''' The corner references are fixed, but the PlanePoints behind them change through the edge
        ''' properties.
        ''' </summary>
        Protected ReadOnly iPointLL As PlanePoint
        Protected ReadOnly iPointUR As PlanePoint

        Public Sub New()

            iPointLL = New PlanePoint
            iPointUR = New PlanePoint

        End Sub

        Public Sub New(ByVal Zone As Short, ByVal Left As Double, ByVal Right As Double, ByVal Bottom As Double, ByVal Top As Double)

            iPointLL = New PlanePoint
            iPointUR = New PlanePoint

            iPointLL.Zone = Zone
            iPointLL.Easting = Left
            iPointLL.Northing = Bottom

            iPointUR.Zone = Zone
            iPointUR.Easting = Right
            iPointUR.Northing = Top

        End Sub

        ''' <summary>
        ''' Reads the zone from the lower-left corner and writes both corners, so the shown members
        ''' keep the two zones equal; Valid fails only when a derived class changes one corner's
        ''' zone directly.
        ''' </summary>
        Public Property Zone As Short
            Get
                Return iPointLL.Zone
            End Get
            Set(value As Short)
                iPointLL.Zone = value
                iPointUR.Zone = value
            End Set
        End Property

        Public Property EastingLeft As Double
            Get
                Return iPointLL.Easting
            End Get
            Set(Value As Double)
                iPointLL.Easting = Value
            End Set
        End Property

        Public Property NorthingBottom As Double
            Get
                Return iPointLL.Northing
            End Get
            Set(Value As Double)
                iPointLL.Northing = Value
            End Set
        End Property

        Public Property EastingRight As Double
            Get
                Return iPointUR.Easting
            End Get
            Set(Value As Double)
                iPointUR.Easting = Value
            End Set
        End Property

        Public Property NorthingTop As Double
            Get
                Return iPointUR.Northing
            End Get
            Set(Value As Double)
                iPointUR.Northing = Value
            End Set
        End Property

        Protected Function Valid() As Boolean

            Return iPointLL.Zone = iPointUR.Zone

        End Function

        Public Function IsPointInside(ByVal Point As PlanePoint) As Boolean

            Return IsPointInRectangle(Point, Me)

        End Function

        Public Function IntersectRectangles(ByVal Rectangle As PlaneRectangle) As Boolean

            Return IntersectRectangles(Rectangle, Me)

        End Function

        ''' <summary>
        ''' All four edge tests are inclusive, so a point on the border counts as inside: for Left
        ''' 0, Right 10, Bottom 0 and Top 10, the point (10, 5) returns True. A point in another
        ''' zone is outside whatever its coordinates.
        ''' </summary>
        Public Shared Function IsPointInRectangle(ByVal Point As PlanePoint, ByVal Rectangle As PlaneRectangle) As Boolean

            With Rectangle

                If .Valid Then

                    If Point.Zone = .Zone Then

                        If Point.Easting >= .EastingLeft Then
                            If Point.Easting <= .EastingRight Then
                                If Point.Northing >= .NorthingBottom Then
                                    If Point.Northing <= .NorthingTop Then
                                        Return True
                                    End If
                                End If
                            End If
                        End If

                    End If

                End If

            End With

            Return False

        End Function

        ''' <summary>
        ''' All edge tests are strict, so boxes that only share an edge do not intersect: eastings 0
        ''' to 10 and 10 to 20 return False. The test is symmetric, which makes the swapped argument
        ''' order in the instance method harmless.
        ''' </summary>
        Public Shared Function IntersectRectangles(ByVal Rectangle1 As PlaneRectangle, ByVal Rectangle2 As PlaneRectangle) As Boolean

            With Rectangle1

                If .Valid Then

                    With Rectangle2

                        If .Valid Then

                            If Rectangle1.Zone = .Zone Then

                                If Rectangle1.EastingRight > .EastingLeft Then
                                    If Rectangle1.EastingLeft < .EastingRight Then
                                        If Rectangle1.NorthingTop > .NorthingBottom Then
                                            If Rectangle1.NorthingBottom < .NorthingTop Then
                                                Return True
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        End If

                    End With

                End If

            End With

            Return False

        End Function

    End Class
End Namespace
