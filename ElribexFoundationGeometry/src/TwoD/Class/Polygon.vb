Namespace TwoD.Class

''' <summary>
''' Vertex list in order. The polygon is closed implicitly: the last vertex connects back to the
''' first.
''' </summary>
Public Class Polygon

    ' #################################################
    ' ############### Member Variables ################
    ' #################################################

    Protected myPoints As Generic.List(Of Point)

    ' #################################################
    ' #################### Methods ####################
    ' #################################################

    ' #################### Constructors ####################

    Public Sub New()

        MyBase.New()

        ' Creates a new list of points of the polygon
        myPoints = New Generic.List(Of Point)

    End Sub

    ' #################### Functions ####################

    Public ReadOnly Property Points() As Generic.List(Of Point)

        Get

            ' Returns the internal list, not a copy, so changes made by callers change the
            ' polygon.
            Return myPoints

        End Get

    End Property

    Public ReadOnly Property PointCount() As Integer

        Get

            Return myPoints.Count

        End Get

    End Property

    Default Public ReadOnly Property Point(i As Integer) As Point

        Get

            Return myPoints(i)

        End Get

    End Property

    ''' <summary>
    ''' There is no check for duplicates or Nothing. A Nothing entry fails only later, when its
    ''' coordinates are read.
    ''' </summary>
    Public Sub AddPoint(NewPoint As Point)

        ' Adds the point to the list of points of the polygon
        myPoints.Add(NewPoint)

    End Sub

    ''' <summary>
    ''' Inserts a Point in the list of points of the polygon at the index Index
    ''' </summary>
    ''' <param name="Index">The index where the new point is to be inserted</param>
    ''' <param name="NewPoint">The new point</param>
    Public Sub InsertPoint(Index As Integer, NewPoint As Point)

        ' Inserts the new point at the index Index
        myPoints.Insert(Index, NewPoint)

    End Sub

    ''' <summary>
    ''' Removes a point from the list
    ''' </summary>
    ''' <param name="Point">The point to be removed</param>
    ''' <returns>
    ''' <list>
    ''' <item>True: the point was in the list of points of the polygon and it's been successfully removed from it</item>
    ''' <item>False: the point wasn't in the list of points of the polygon</item>
    ''' </list>
    ''' </returns>
    Public Function RemovePoint(Point As Point) As Boolean

        ' Finds the point in the list of all points and removes it
        Return myPoints.Remove(Point)

    End Function

    ''' <summary>
    ''' Shoelace formula, signed: positive for counter-clockwise vertex order, negative for
    ''' clockwise. An empty list gives 0. Example: (0,0),(1,0),(1,1),(0,1) sums to 2, so the area is
    ''' 1.
    ''' </summary>
    Public Function GetArea() As Double

        ' Initializes the area
        Dim Area As Double = 0
        Dim SecondPointIndex As Integer
        Dim Index As Integer

        ' For each point other than the point with the highest index (the first point in the list of points of the polygon) 
        ' the area of the triangle formed with this point and the next one is calculated and added to the variable area
        For Index = 0 To myPoints.Count - 1

            ' Gets the index of the next point
            If Index = myPoints.Count - 1 Then

                ' Wrapping to index 0 includes the closing edge from the last vertex to the first.
                SecondPointIndex = 0

            Else

                SecondPointIndex = Index + 1

            End If

            Area = Area + myPoints(Index).x * myPoints(SecondPointIndex).y - myPoints(Index).y * myPoints(SecondPointIndex).x

        Next

        Area = Area / 2

        Return Area

    End Function

    ''' <summary>
    ''' Edge i runs from vertex i to vertex i+1. Only pairs of edges that do not share a vertex are
    ''' tested. With fewer than 4 points the loops do not run, and False is returned.
    ''' </summary>
    Public Function ExistCrossPointOfLines() As Boolean

        Dim IndexPoint1 As Integer
        Dim IndexPoint2 As Integer
        Dim IndexPoint3 As Integer
        Dim Line1 As Line
        Dim Line2 As Line

        ' Verifies each pair of lines in the polygon to check if there is a crossing point
        For IndexPoint1 = 0 To myPoints.Count - 3

            ' Defines the first line:

            ' Creates a new line
            Line1 = New Line

            ' The point with the index equal to IndexPoint1 of the polygon is the first point of the line
            Line1.P0 = myPoints(IndexPoint1)

            ' The point with the index equal to IndexPoint1 + 1 of the polygon is the second point of the line
            Line1.P1 = myPoints(IndexPoint1 + 1)

            ' Calculates the index IndexPoint2 of the last point that could make a line crossing with the above defined line 
            ' (i.e. having different starting and ending points)
            If IndexPoint1 = 0 Then

                ' If the point with the index IndexPoint1 is the first point of the polygon, then the last point that could make a line intersecting with the line above defined
                ' is the second to the last point of the polygon
                IndexPoint2 = myPoints.Count - 2

            Else

                ' Sets IndexPoint2 equal to the index of the last point of the polygon so that to verify also the intersection between the last line and any other line
                IndexPoint2 = myPoints.Count - 1

            End If

            ' Starting at i+2 skips the neighbouring edge. For i = 0 the loop stops at Count-2,
            ' because the closing edge shares vertex 0 with edge 0.
            For IndexPoint3 = IndexPoint1 + 2 To IndexPoint2

                ' Defines the second line:

                ' Create a new line
                Line2 = New Line

                ' The point with the index equal to IndexPoint3 of the polygon is the first point of the second line
                Line2.P0 = myPoints(IndexPoint3)

                ' If IndexPoint3 is different from the index of the last point of the polygon, then the point with the index IndexPoint3 + 1 is the second point of the line
                ' else the second point of the line is the first point of the polygon
                If IndexPoint3 < myPoints.Count - 1 Then

                    Line2.P1 = myPoints(IndexPoint3 + 1)

                Else

                    Line2.P1 = myPoints(0)

                End If

                ' Verifies if the two lines have a crossing point:

                ' If exist a line crossing point between one pair of lines, then terminates the method returning the value True
                If Line.ExistCrossPointOfLines(Line1, Line2) = True Then

                    Return True

                End If

            Next

        Next

        ' If none of the lines of the polygon intersect between them, then the polygon is right and the method returns false
        Return False

    End Function

    ''' <summary>
    ''' Splits Line at its crossings with the polygon edges. The pieces are sorted along the line
    ''' from P0, and each piece whose midpoint is inside is kept. The result is empty when there are
    ''' no points or the line misses the bounding box.
    ''' </summary>
    Public Function GetLinesInside(Line As Line) As Generic.List(Of Line)

        Dim LinesInside As Generic.List(Of Line) = New Generic.List(Of Line)

        '---- Grenzen des Polygons abrufen

        Dim PolygonLeftEnd As Double
        Dim PolygonRightEnd As Double
        Dim PolygonBottomEnd As Double
        Dim PolygonTopEnd As Double

        ' Initializes the boundaries of the polygon with the coordinates of the first point
        If myPoints.Count > 0 Then

            PolygonLeftEnd = myPoints(0).x
            PolygonRightEnd = PolygonLeftEnd
            PolygonBottomEnd = myPoints(0).y
            PolygonTopEnd = PolygonBottomEnd

            ' Loops through each point of the polygon to set properly its boundaries
            For Each Point As Point In myPoints

                ' Checks for the minimum and maximum abscissas
                If Point.x > PolygonRightEnd Then

                    PolygonRightEnd = Point.x

                End If

                If Point.x < PolygonLeftEnd Then

                    PolygonLeftEnd = Point.x

                End If

                ' Checks for the minimum and maximum ordinates
                If Point.y > PolygonTopEnd Then

                    PolygonTopEnd = Point.y

                End If

                If Point.y < PolygonBottomEnd Then

                    PolygonBottomEnd = Point.y

                End If

            Next


            '---- Überprüft ob die Linie außerhalb des Polygons ist

            Dim LineOutsideOfPolygon As Boolean
            LineOutsideOfPolygon = False

            ' Quick rejection: both ends lie on the same outer side of the bounding box. A line
            ' that passes this test can still miss the polygon; that case is decided below.
            If (Line.P0.x < PolygonLeftEnd And Line.P1.x < PolygonLeftEnd) Or (Line.P0.x > PolygonRightEnd And Line.P1.x > PolygonRightEnd) Then

                LineOutsideOfPolygon = True

            ElseIf (Line.P0.y < PolygonBottomEnd And Line.P1.y < PolygonBottomEnd) Or (Line.P0.y > PolygonTopEnd And Line.P1.y > PolygonTopEnd) Then

                LineOutsideOfPolygon = True

            End If

            '---- Wenn die Linie außerhalb des Polygons ist wird eine leere Liste zurückgegeben. Wenn nicht
            '     wird der Kreuzungspunkt gesucht und die Funktion abgebrochen, falls der Kreuzungspunkt gefunden
            '     wurde

            Dim ListOfNewPoints As Generic.List(Of Point)

            If LineOutsideOfPolygon = False Then

                '---- Liste mit Punkten wo die Linie in Polygon überschneidet

                ListOfNewPoints = New Generic.List(Of Point)

                Dim PointLine As Line

                For PointIndex As Integer = 0 To myPoints.Count - 1

                    Dim NewPoint As Point
                    PointLine = New Line
                    PointLine.P0.x = myPoints(PointIndex).x
                    PointLine.P0.y = myPoints(PointIndex).y

                    If PointIndex < myPoints.Count - 1 Then

                        PointLine.P1.x = myPoints(PointIndex + 1).x
                        PointLine.P1.y = myPoints(PointIndex + 1).y

                    Else

                        PointLine.P1.x = myPoints(0).x
                        PointLine.P1.y = myPoints(0).y

                    End If


                    ' Nothing means this edge has no crossing. If two edges report the same
                    ' vertex, the duplicate gives a zero-length piece, which the check below
                    ' skips.
                    NewPoint = Line.GetCrossPointOfLines(Line, PointLine)

                    If Not NewPoint Is Nothing Then

                        ListOfNewPoints.Add(NewPoint)

                    End If

                Next

                '---- Wenn nur ein Kreuzungspunkt existiert, sind Anfangs- bzw.
                '     Endpunkt innerhalb des Polygons
                If ListOfNewPoints.Count > 0 Then

                    '---- Liste von kleine nach große Sortieren
                    If ListOfNewPoints.Count > 1 Then

                        Dim DistancesLine1Point() As Double
                        ReDim DistancesLine1Point(ListOfNewPoints.Count - 1)

                        For IP As Integer = 0 To ListOfNewPoints.Count - 1

                            DistancesLine1Point(IP) = Elribex.Foundation.Geometry.TwoD.Class.Point.GetDistanceBetweenPoints(ListOfNewPoints(IP), Line.P0)

                        Next

                        Dim UnsortetList As Boolean = True

                        ' Bubble sort by distance from Line.P0. The coordinates are swapped in
                        ' place, so the Point objects keep their list slots but change values. The
                        ' distance array is swapped in step to stay aligned.
                        While UnsortetList = True

                            UnsortetList = False

                            For IP As Integer = 0 To ListOfNewPoints.Count - 2

                                If DistancesLine1Point(IP) > DistancesLine1Point(IP + 1) Then

                                    SwapValues(ListOfNewPoints(IP).x, ListOfNewPoints(IP + 1).x)
                                    SwapValues(ListOfNewPoints(IP).y, ListOfNewPoints(IP + 1).y)
                                    SwapValues(DistancesLine1Point(IP), DistancesLine1Point(IP + 1))
                                    UnsortetList = True

                                End If

                            Next

                        End While

                    End If
                    '################################################################
                    '# If Points a and b are outside of the Polygon the algoritm is #
                    '# working. If a or b are inside the polygon, a new point wich  #
                    '# is in the middle between a a new point will be created. If  #
                    '# the middle point is inside the polygon so is the total line #
                    '##############################################################

                    ListOfNewPoints.Add(Line.P1)

                    ' Walking starts at P0, so the pieces chain P0 -> c1 -> ... -> P1.
                    Dim TmpPointB As Point = Line.P0
                    Dim TmpPointA As Point

                    For Each TmpPointA In ListOfNewPoints

                        Dim TestPointInside As Boolean = False
                        Dim PointBetweenPoint As Point

                        ' Zero-length pieces get no midpoint test and are never added.
                        If TmpPointB.x <> TmpPointA.x Or TmpPointB.y <> TmpPointA.y Then

                            PointBetweenPoint = New Point()
                            PointBetweenPoint.x = (TmpPointB.x + TmpPointA.x) / 2
                            PointBetweenPoint.y = (TmpPointB.y + TmpPointA.y) / 2

                            ' A piece between consecutive crossings lies wholly inside or wholly
                            ' outside, so one midpoint test decides it. Example: P0=(0,0),
                            ' crossing (2,0), P1=(4,0) tests (1,0) and (3,0).
                            TestPointInside = Me.IsPointInside(PointBetweenPoint)

                        End If

                        If TestPointInside = True Then
                            Dim NewPolygonLine As Line = New Line(TmpPointB, TmpPointA)
                            LinesInside.Add(NewPolygonLine)
                        End If

                        TmpPointB = TmpPointA

                    Next

                Else

                    '------ Wenn die Punkte innerhalb des Polygons liegen, werden sie als neue Linie hinzugefügt
                    If (Me.IsPointInside(Line.P0) AndAlso Me.IsPointInside(Line.P1)) Then

                        LinesInside.Add(New Line(Line.P0, Line.P1))

                    End If

                End If

            End If

        End If

        Return LinesInside

    End Function

    Public Function IsPointInside(pt As Elribex.Foundation.Geometry.IPoint) As Boolean

        ' ToArray copies the vertex list on each call, including once per piece in GetLinesInside.
        Return Elribex.Foundation.Geometry.TwoD.Class.Point.IsPointInsidePolygon(myPoints.ToArray(), pt)

    End Function

    Public Shared Function GetPolygonArea(Polygon As Polygon) As Double

        Return Polygon.GetArea()

    End Function

    ''' <summary>
    ''' When an argument is a property such as ListOfNewPoints(IP).x, VB copies the value in and
    ''' writes it back after the call, so the swap reaches the point.
    ''' </summary>
    Private Shared Sub SwapValues(ByRef Value1 As Double, ByRef Value2 As Double)
        Dim TempValue As Double = Value1
        Value1 = Value2
        Value2 = TempValue

    End Sub

    Public Shared Function GetLinesInsidePolygon(Polygon As Polygon, Line As Line) As Generic.List(Of Line)

        Return Polygon.GetLinesInside(Line)

    End Function

    Public Shared Function IsPointInsidePolygon(Polygon() As Elribex.Foundation.Geometry.IPoint, Point As Elribex.Foundation.Geometry.IPoint) As Boolean

        Return Elribex.Foundation.Geometry.TwoD.Class.Point.IsPointInsidePolygon(Polygon, Point)

    End Function

    Public Shared Function IsPointInsidePolygon(Polygon As Polygon, Point As Elribex.Foundation.Geometry.IPoint) As Boolean

        Return Elribex.Foundation.Geometry.TwoD.Class.Point.IsPointInsidePolygon(Polygon.Points.ToArray(), Point)

    End Function

End Class

End Namespace
