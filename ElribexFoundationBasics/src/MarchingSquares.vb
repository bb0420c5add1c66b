Imports System.Drawing

''' <summary>
''' This class is used to calculate isolines limiting a region of higher valued pixels compared to the background.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class MarchingSquares
    ''' <summary>
    ''' Bounds of the current call, set by GetContourLines before any helper runs. GetSquarelines,
    ''' GetSquareClassification and GetCompareFlag read them instead of taking parameters, so those
    ''' helpers only work after that setup.
    ''' </summary>
    Private Shared iMax As Integer = 0
    Private Shared jMax As Integer = 0
    Private Shared iMin As Integer = 0
    Private Shared jMin As Integer = 0
    ''' <summary>
    ''' Last valid index of each dimension of Field. The helper arrays are sized to these so that
    ''' their indexes match Field's.
    ''' </summary>
    Private Shared iMaxField As Integer = 0
    Private Shared jMaxField As Integer = 0

    ''' <summary>
    ''' Returns the isolines for a single contour value.
    ''' </summary>
    ''' <param name="Field">This is the 2D array with rows and colums for which the isolines ar needed.</param>
    ''' <param name="ContourValue"> The value for the searched contour corresponding to higher values in the field </param>
    ''' <returns> List of isolines being arrays of PointF. </returns>
    ''' <remarks></remarks>
    Public Shared Function GetContourLines(ByVal Field(,) As Double, ByVal ContourValue As Double) _
        As List(Of PointF())
        ' Nothing for a Rectangle parameter gives the empty default, so the whole field is
        ' searched and no scaling is applied. The single contour value is then used as the key
        ' into the result. A field the main overload turns down, such as one of a single row or
        ' column, holds no square and gives an empty list.
        Dim Lines As Dictionary(Of Double, List(Of PointF())) =
            MarchingSquares.GetContourLines(Field, {ContourValue}, Nothing, Nothing, ContourLineCalculation.normal)
        If Lines Is Nothing Then Return New List(Of PointF())
        Return Lines(ContourValue)
    End Function


    ''' <summary>
    ''' Applies the MarchingSquares algorithm to a given field, and returns all isolines.
    ''' </summary>
    ''' <param name="Field">2D array to be examined for isolines</param>
    ''' <param name="ContourValue">Values of the isolines searched for </param>
    ''' <param name="LowerLeftCell">Only needed for ADCP-Measurements.
    ''' This rectangle covers in x,y-coordinates the shape of the lowerleft cell in the field. 
    ''' Each of the cells adjacent to it will be scaled in x- and/or y-direction.
    ''' In the simplest case this will be a square with X(0)=0, Y(0)=0, width and height=1.
    ''' If NULL or LowerLeftCell=[Empty] scaling is ignored.
    ''' </param>
    ''' <returns>A Dictionary for all isolines: the Key is the searched value, the Value(s) will be grouped in a List(of arrays of PointF)</returns>
    ''' <remarks>Scaling of the first cell makes sense only by EPM-ICP-ADCP data.</remarks>
    Public Shared Function GetContourLines(ByVal Field(,) As Double, ByVal ContourValue() As Double,
                                           ByVal LowerLeftCell As Rectangle, ByVal RegionInField As Rectangle,
                                           CalculationControl As ContourLineCalculation) _
        As Dictionary(Of Double, List(Of PointF()))

        Dim value As Double
        Dim MultiFieldComparison(,) As Boolean
        Dim MarchingClassifaction(,) As MQCase
        Dim SquareLines As List(Of PointF())
        Dim Isolines As List(Of PointF())
        Dim ReturnDictionary As New Dictionary(Of Double, List(Of PointF()))
        Dim squareF As Rectangle
        If Not IsArray(Field) Then Return Nothing 'case1: no array means error
        'update global variables

        If Not (Field.GetLength(0) > 1 OrElse Field.GetLength(1) > 1) Then Return Nothing 'case 2: degenerated array with only one value means error
        If Not IsArray(ContourValue) Then Return Nothing
        iMaxField = Field.GetLength(0) - 1
        jMaxField = Field.GetLength(1) - 1
        ' Width and height are the last indexes, not the counts. A 5 x 4 field gives Rectangle(0,
        ' 0, 4, 3), whose Right and Bottom are the last valid indexes.
        squareF = New Rectangle(0, 0, iMaxField, jMaxField)
        ' An empty region means the whole field.
        If RegionInField.IsEmpty Then RegionInField = squareF
        '
        'analyze  further rectangle fitting into squareF
        '
        Dim squareI As Rectangle = Rectangle.Intersect(squareF, RegionInField)
        ' A region with a width or height of 0 holds no square and returns Nothing rather than an empty dictionary.
        If squareI.IsEmpty OrElse squareI.Width < 1 OrElse squareI.Height < 1 Then Return Nothing 'case2: no contourline
        ' X of the rectangle maps to the first index i, and Y to the second index j. Right and
        ' Bottom are inclusive last indexes here, so region (1, 1, 3, 2) gives i 1..4 and j 1..3.
        jMin = squareI.Top
        iMin = squareI.Left
        jMax = squareI.Bottom
        iMax = squareI.Right
        '
        'looking in field, if there are isoline to be identified
        '
        For Each value In ContourValue
            MultiFieldComparison = GetCompareFlag(Field, value)
            MarchingClassifaction = GetSquareClassification(MultiFieldComparison)
            SquareLines = GetSquarelines(MarchingClassifaction)
            ' Concatenation matches segment ends by exact coordinates. It has to run before
            ' smoothing, which moves the points off the half-cell positions.
            If (CalculationControl And ContourLineCalculation.noConcatting) = 0 Then
                Isolines = ConcatIsolines(SquareLines)
            Else
                Isolines = SquareLines
            End If
            ' Smoothing still works after concatenation because joining leaves every point
            ' unchanged.
            If (CalculationControl And ContourLineCalculation.noSmoothing) = 0 Then Isolines = SmoothIsolines(Isolines, Field, value)
            If (CalculationControl And ContourLineCalculation.noScaling) = 0 AndAlso
                Not LowerLeftCell.IsEmpty AndAlso LowerLeftCell.Width <> 0 AndAlso LowerLeftCell.Height <> 0 AndAlso
               Not (LowerLeftCell.Left = 0 AndAlso LowerLeftCell.Bottom = 0 AndAlso
                    LowerLeftCell.Width = 1 AndAlso LowerLeftCell.Height = 1) Then
                ' Scaling runs last, so it maps the smoothed grid coordinates into the cell
                ' geometry of LowerLeftCell.
                Isolines = ScaleIsolines(Isolines, LowerLeftCell)
            End If
            ' Dictionary.Add throws ArgumentException if ContourValue holds the same value twice.
            ReturnDictionary.Add(value, Isolines)
        Next
        Return ReturnDictionary
    End Function


    ''' <summary>
    ''' Turns the per-square pieces into connected polylines. An empty SquareLines gives an empty
    ''' list.
    ''' </summary>
    Private Shared Function ConcatIsolines(ByVal SquareLines As List(Of PointF())) As List(Of PointF())
        Dim Line As MQLineSegment
        Dim LineList As New List(Of MQLineSegment)
        Dim NextIsoLine As PointF()
        Dim NextIsolinePoints() As PointF
        Dim LineSequence As New List(Of PointF())
        For Each line1 In SquareLines
            Line = New MQLineSegment
            Line.p1 = line1(0)
            Line.p2 = line1(1)
            LineList.Add(Line)
            ' Saddle squares carry two segments as four points. The pairs are (0,1) and (3,2), and
            ' their direction does not matter because matching checks both ends.
            If line1.Length = 4 Then
                Line = New MQLineSegment
                Line.p1 = line1(3)
                Line.p2 = line1(2)
                LineList.Add(Line)
            End If
        Next
        ' ConcatNextIsoLine removes the segments it uses from LineList, so this loop ends once
        ' every segment belongs to a polyline.
        Do
            NextIsolinePoints = ConcatNextIsoLine(LineList)
            If NextIsolinePoints IsNot Nothing Then LineSequence.Add(NextIsolinePoints) Else Exit Do
        Loop
        Return LineSequence
    End Function

    ''' <summary>
    ''' Maps grid coordinates linearly: x' = Width*x + Left and y' = Height*y + Bottom. With a cell
    ''' of (10, 20, 2, 3), Bottom is 23, and the point (1.5, 2) becomes (13, 29).
    ''' </summary>
    Private Shared Function ScaleIsolines(ByVal Isolines As List(Of PointF()), ByVal LowerLeftGrid As Rectangle) _
                    As List(Of PointF())
        Dim Isoline As PointF()
        Dim IsolineScaled() As PointF
        Dim PointScaled As PointF
        Dim IsolineList As New List(Of PointF())
        For Each Isoline In Isolines
            ReDim IsolineScaled(Isoline.Length - 1)
            For i = 0 To Isoline.Length - 1
                Dim pointI As PointF = Isoline(i)
                PointScaled = New PointF(LowerLeftGrid.Width * pointI.X + LowerLeftGrid.Left,
                                         LowerLeftGrid.Height * pointI.Y + LowerLeftGrid.Bottom)
                IsolineScaled(i) = PointScaled
            Next
            IsolineList.Add(IsolineScaled)
        Next
        Return IsolineList
    End Function

    ''' <summary>
    ''' Moves each point along its cell edge to the linearly interpolated crossing of ContourValue.
    ''' Points from GetLineInSquare have exactly one coordinate at a half step, so only one of the
    ''' two branches changes a given point.
    ''' </summary>
    Private Shared Function SmoothIsolines(ByVal Isolines As List(Of PointF()), ByVal Field(,) As Double,
                                           ContourValue As Double) As List(Of PointF())
        Dim Isoline As PointF()
        Dim NewIsoline() As PointF
        Dim SmoothedPoint As PointF
        Dim IsolineList As New List(Of PointF())
        For Each Isoline In Isolines
            ReDim NewIsoline(Isoline.Length - 1)
            For i = 0 To Isoline.Length - 1
                Dim pointI As PointF = Isoline(i)
                SmoothedPoint = New PointF(pointI.X, pointI.Y)
                '
                Dim iFloor As Integer = Math.Floor(pointI.X)
                Dim iCeiling As Integer = Math.Ceiling(pointI.X)
                Dim jFloor As Integer = Math.Floor(pointI.Y)
                Dim jCeiling As Integer = Math.Ceiling(pointI.Y)
                ' Example: Field(2,3)=10, Field(3,3)=20 and ContourValue 12 move X from 2.5 to
                ' (10-12)/(10-20)+2 = 2.2. The divisor is not zero for a crossing point, because
                ' the two ends of its edge lie on opposite sides of the contour.
                If iFloor <> iCeiling Then
                    SmoothedPoint.X = (Field(iFloor, jFloor) - ContourValue) / (Field(iFloor, jFloor) - Field(iCeiling, jFloor)) + iFloor
                End If
                ' A point with a fractional Y has an integer X, so iFloor is that X and the edge
                ' runs from (iFloor, jFloor) to (iFloor, jCeiling).
                If jFloor <> jCeiling Then
                    SmoothedPoint.Y = (Field(iFloor, jFloor) - ContourValue) / (Field(iFloor, jFloor) - Field(iFloor, jCeiling)) + jFloor
                End If
                NewIsoline(i) = SmoothedPoint
            Next
            IsolineList.Add(NewIsoline)
        Next
        Return IsolineList
    End Function


    ''' <summary>
    ''' Builds one polyline from the first remaining segment. Every segment it uses is removed from
    ''' the list passed in, which is the caller's list and not a copy. Returns Nothing once the list
    ''' is empty.
    ''' </summary>
    Private Shared Function ConcatNextIsoLine(ByVal MQSegmentsList As List(Of MQLineSegment)) As PointF()
        Dim SegmentList As List(Of MQLineSegment)
        Dim Points As List(Of PointF)
        Dim StartPoint As PointF
        Dim EndPoint As PointF
        Dim Concatting As Boolean

        If MQSegmentsList.Count > 0 Then
            SegmentList = MQSegmentsList
            Points = New List(Of PointF)
            Points.Add(SegmentList(0).p1)
            Points.Add(SegmentList(0).p2)
            SegmentList.Remove(SegmentList(0))
            StartPoint = Points(0)
            EndPoint = Points(Points.Count - 1)
            '
            'Now in ConcatIsolines the parts of the array SquareLine will be the added to the result until no more points
            'can be added.
            Concatting = True
            ' Grows the chain at both ends until no remaining segment touches either end. Ends are
            ' compared for exact equality, which holds because neighbouring squares compute a
            ' shared edge point with the same arithmetic. A closed contour ends with its first
            ' point repeated as its last.
            Do
                Concatting = False
                '
                'check if there is a successor segment to the current segment
                For Each segment In SegmentList
                    If segment.p1 = StartPoint Then
                        Points.Insert(0, segment.p2)
                        StartPoint = segment.p2
                        ' Leaving the For Each right after Remove is required, because continuing
                        ' the enumeration after the list changed would throw
                        ' InvalidOperationException.
                        SegmentList.Remove(segment)
                        Concatting = True
                        Exit For
                    ElseIf segment.p2 = StartPoint Then
                        Points.Insert(0, segment.p1)
                        StartPoint = segment.p1
                        SegmentList.Remove(segment)
                        Concatting = True
                        Exit For
                    ElseIf segment.p1 = EndPoint Then
                        Points.Insert(Points.Count, segment.p2)
                        EndPoint = segment.p2
                        SegmentList.Remove(segment)
                        Concatting = True
                        Exit For
                    ElseIf segment.p2 = EndPoint Then
                        Points.Insert(Points.Count, segment.p1)
                        EndPoint = segment.p1
                        SegmentList.Remove(segment)
                        Concatting = True
                        Exit For
                    End If
                Next
            Loop While Concatting
            '
            'a section of connected points of the ismoline is found
            '
            Return Points.ToArray
        Else
            ' Nothing tells ConcatIsolines that all segments are used.
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Column iMax is included, but GetSquareClassification leaves it at the default LLLL, so it
    ''' yields no line.
    ''' </summary>
    Private Shared Function GetSquarelines(ByVal Classification(,) As MQCase) _
        As List(Of PointF())
        Dim SquareLines As New List(Of PointF())
        Dim IsoLine As PointF()
        '
        'analyze marching-squares-classification for all square in field
        '
        For i = iMin To iMax
            For j = jMin To jMax - 1
                IsoLine = GetLineInSquare(Classification(i, j), i, j)
                ' LLLL and HHHH squares return Nothing here.
                If IsoLine IsNot Nothing AndAlso Not IsoLine(0).IsEmpty Then SquareLines.Add(IsoLine)
            Next
        Next
        Return SquareLines
    End Function

    ''' <summary>
    ''' The letters of MarchingSquareClass give the state of the corners (i,j), (i+1,j), (i+1,j+1)
    ''' and (i,j+1), in that order, as set by GetSquareClassification. Every crossing is placed at
    ''' the middle of its edge, and SmoothIsolines moves it to the interpolated position later.
    ''' </summary>
    Private Shared Function GetLineInSquare(ByVal MarchingSquareClass As MQCase, ByVal i As Integer,
                                            ByVal j As Integer) As PointF()
        'return value sqare found in field, j given
        Dim k As Single = 0.5
        Dim IsoLine() As PointF = Nothing
        ' A square whose corners all lie on one side has no crossing.
        If MarchingSquareClass = MQCase.LLLL OrElse MarchingSquareClass = MQCase.HHHH Then Return IsoLine
        ReDim IsoLine(1)
        Select Case MarchingSquareClass
            Case MQCase.LLLL
                'cases not further treated

            Case MQCase.HLLL
                IsoLine(0) = New PointF(i + k, j)
                IsoLine(1) = New PointF(i, j + k)
            Case MQCase.LHLL
                IsoLine(0) = New PointF(i + 1, j + k)
                IsoLine(1) = New PointF(i + k, j)
            Case MQCase.HHLL
                IsoLine(0) = New PointF(i + 1, j + k)
                IsoLine(1) = New PointF(i, j + k)
            Case MQCase.LLLH
                IsoLine(0) = New PointF(i, j + k)
                IsoLine(1) = New PointF(i + k, j + 1)
            Case MQCase.HLLH
                IsoLine(0) = New PointF(i + k, j)
                IsoLine(1) = New PointF(i + k, j + 1)
            Case MQCase.LHLH
                ' Saddle case: the two segments always cut off the two high corners separately,
                ' whatever the value at the centre.
                ReDim IsoLine(3)
                IsoLine(0) = New PointF(i, j + k)
                IsoLine(1) = New PointF(i + k, j + 1)
                IsoLine(2) = New PointF(i + 1, j + k)
                IsoLine(3) = New PointF(i + k, j)
            Case MQCase.HHLH
                IsoLine(0) = New PointF(i + 1, j + k)
                IsoLine(1) = New PointF(i + k, j + 1)
            Case MQCase.LLHL
                IsoLine(0) = New PointF(i + k, j + 1)
                IsoLine(1) = New PointF(i + 1, j + k)
            Case MQCase.HLHL
                ' Saddle case: as above, each high corner is cut off on its own.
                ReDim IsoLine(3)
                IsoLine(0) = New PointF(i + k, j)
                IsoLine(1) = New PointF(i, j + k)
                IsoLine(2) = New PointF(i + k, j + 1)
                IsoLine(3) = New PointF(i + 1, j + k)
            Case MQCase.LHHL
                IsoLine(0) = New PointF(i + k, j + 1)
                IsoLine(1) = New PointF(i + k, j)
            Case MQCase.HHHL
                IsoLine(0) = New PointF(i + k, j + 1)
                IsoLine(1) = New PointF(i, j + k)
            Case MQCase.LLHH
                IsoLine(0) = New PointF(i, j + k)
                IsoLine(1) = New PointF(i + 1, j + k)
            Case MQCase.HLHH
                IsoLine(0) = New PointF(i + k, j)
                IsoLine(1) = New PointF(i + 1, j + k)
            Case MQCase.LHHH
                IsoLine(0) = New PointF(i, j + k)
                IsoLine(1) = New PointF(i + k, j)
            Case MQCase.HHHH
                'No line in this square
        End Select
        Return IsoLine
    End Function

    ''' <summary>
    ''' The result has the full field size so that its indexes match Field, and squares outside the
    ''' region keep the default LLLL. The loops stop one before iMax and jMax because each square
    ''' reads its neighbours at i+1 and j+1.
    ''' </summary>
    Private Shared Function GetSquareClassification(ByVal CompareFlag(,) As Boolean) As MQCase(,)
        Dim Classification(iMaxField, jMaxField) As MQCase
        For i = iMin To iMax - 1
            For j = jMin To jMax - 1
                If CompareFlag(i, j) Then
                    If CompareFlag(i + 1, j) Then
                        If CompareFlag(i + 1, j + 1) Then
                            If CompareFlag(i, j + 1) Then
                                Classification(i, j) = MQCase.HHHH
                            Else
                                Classification(i, j) = MQCase.HHHL
                            End If
                        Else
                            If CompareFlag(i, j + 1) Then
                                Classification(i, j) = MQCase.HHLH
                            Else
                                Classification(i, j) = MQCase.HHLL
                            End If
                        End If
                    Else
                        If CompareFlag(i + 1, j + 1) Then
                            If CompareFlag(i, j + 1) Then
                                Classification(i, j) = MQCase.HLHH
                            Else
                                Classification(i, j) = MQCase.HLHL
                            End If
                        Else
                            If CompareFlag(i, j + 1) Then
                                Classification(i, j) = MQCase.HLLH
                            Else
                                Classification(i, j) = MQCase.HLLL
                            End If
                        End If
                    End If
                Else
                    If CompareFlag(i + 1, j) Then
                        If CompareFlag(i + 1, j + 1) Then
                            If CompareFlag(i, j + 1) Then
                                Classification(i, j) = MQCase.LHHH
                            Else
                                Classification(i, j) = MQCase.LHHL
                            End If
                        Else
                            If CompareFlag(i, j + 1) Then
                                Classification(i, j) = MQCase.LHLH
                            Else
                                Classification(i, j) = MQCase.LHLL
                            End If
                        End If
                    Else
                        If CompareFlag(i + 1, j + 1) Then
                            If CompareFlag(i, j + 1) Then
                                Classification(i, j) = MQCase.LLHH
                            Else
                                Classification(i, j) = MQCase.LLHL
                            End If
                        Else
                            If CompareFlag(i, j + 1) Then
                                Classification(i, j) = MQCase.LLLH
                            Else
                                Classification(i, j) = MQCase.LLLL
                            End If
                        End If
                    End If
                End If
            Next
        Next
        Return Classification
    End Function

    ''' <summary>
    ''' High means strictly greater, so a value equal to ContourValue, or NaN, counts as low.
    ''' Entries outside the region stay False.
    ''' </summary>
    Private Shared Function GetCompareFlag(ByVal Field(,) As Double, ByVal ContourValue As Double) As Boolean(,)
        'Compare Field with value and set Flag for squareEdge
        Dim MultiFieldComparison(iMaxField, jMaxField) As Boolean
        For i = iMin To iMax
            For j = jMin To jMax
                MultiFieldComparison(i, j) = Field(i, j) > ContourValue
            Next
        Next
        Return MultiFieldComparison
    End Function

    ''' <summary>
    ''' Flags are combined with Or. The value normal runs concatenation, smoothing and scaling.
    ''' </summary>
    <Flags()>
    Public Enum ContourLineCalculation
        normal = 0
        noSmoothing = 1
        noScaling = 2
        noConcatting = 4
    End Enum


    'Classification of squares in cases according to local marching squares case
    '(according to Wikipedia's notation British-English):
    'gray values in every Field(i,j),Field(i+1,j),Field(i+1,j+1),Field(i,j+1) belong to
    'patterns from Wikipedia-representation: image property "Marching_squares_algorithm.svg" 
    '0-> [LLLL]     1-> [HLLL]     2-> [LHLL]     3-> [HHLL]
    '4-> [LLLH]     5-> [HLLH]     6-> [LHLH]     7-> [HHLH]
    '8-> [LLHL]     9-> [HLHL]     10->[LHHL]     11->[HHHL]
    '12->[LLHH]     13->[HLHH]     14->[LHHH]     15->[HHHH]
    Private Enum MQCase As Byte
        LLLL = 0
        HLLL = 1
        LHLL = 2
        HHLL = 3
        LLLH = 4
        HLLH = 5
        LHLH = 6
        HHLH = 7
        LLHL = 8
        HLHL = 9
        LHHL = 10
        HHHL = 11
        LLHH = 12
        HLHH = 13
        LHHH = 14
        HHHH = 15
        six2 = 16
        nine2 = 17
    End Enum

    ''' <summary>
    ''' The endpoints carry no direction, and ConcatNextIsoLine matches either end.
    ''' </summary>
    Private Structure MQLineSegment
        Dim p1 As PointF
        Dim p2 As PointF
    End Structure
End Class
