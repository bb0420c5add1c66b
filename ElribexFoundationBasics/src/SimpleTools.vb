Imports System.Drawing

''' <summary>
''' Diese Klasse enthält Hilfsmethoden für verschiedene Basic Operationen wie Swap oder Rad To Degree die ansonsten immer wieder neu getippt werden müssen.
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class SimpleTools


    ''' <summary>
    ''' Angles are in radians. The sector runs upward from sectorBegin to sectorEnd and may wrap
    ''' past 2π. For begin 3π/2 and end π/2, the end becomes 5π/2, and angle 0 becomes 2π, which is
    ''' inside.
    ''' </summary>
    Public Shared Function IsAngleInAngleSector(ByVal Angle As Double, ByVal sectorBegin As Double, ByVal sectorEnd As Double) As Boolean

        While sectorEnd < sectorBegin
            sectorEnd += Math.PI * 2
        End While
        ' Angle is only raised, never lowered, so an angle more than a full turn above sectorBegin
        ' is not brought back and reads as outside. Arguments must be finite, or these loops never
        ' end.
        While Angle < sectorBegin
            Angle += Math.PI * 2
        End While

        ' Both bounds are inclusive.
        Return sectorBegin <= Angle And Angle <= sectorEnd

    End Function

    Public Shared Sub Swap(ByRef a As Integer, ByRef b As Integer)
        Dim i As Integer
        i = a
        a = b
        b = i
    End Sub
    Public Shared Sub Swap(ByRef a As Double, ByRef b As Double)
        Dim i As Double
        i = a
        a = b
        b = i
    End Sub
    Public Shared Sub Swap(ByRef a As Single, ByRef b As Single)
        Dim i As Single
        i = a
        a = b
        b = i
    End Sub
    Public Shared Sub Swap(ByRef a As Boolean, ByRef b As Boolean)
        Dim i As Boolean
        i = a
        a = b
        b = i
    End Sub
    Public Shared Sub Swap(ByRef a As Short, ByRef b As Short)
        Dim i As Short
        i = a
        a = b
        b = i
    End Sub
    Public Shared Sub Swap(ByRef a As Long, ByRef b As Long)
        Dim i As Long
        i = a
        a = b
        b = i
    End Sub
    Public Shared Sub Swap(ByRef a As String, ByRef b As String)
        Dim i As String
        i = a
        a = b
        b = i
    End Sub

    Public Shared Function RadToDegree(ByVal AngleInRad As Single) As Single
        ' Math.PI is Double, so the value is worked out in Double and only narrowed to Single on
        ' return. π/2 gives 90.
        Return AngleInRad * 180.0F / Math.PI
    End Function
    Public Shared Function RadToDegree(ByVal AngleInRad As Double) As Double
        Return AngleInRad * 180.0 / Math.PI
    End Function
    Public Shared Function DegreeToRad(ByVal AngleInDegree As Single) As Single
        Return AngleInDegree / 180.0F * Math.PI
    End Function
    Public Shared Function DegreeToRad(ByVal AngleInDegree As Double) As Double
        Return AngleInDegree / 180.0 * Math.PI
    End Function

    ''' <summary>
    ''' Gibt eine Halbe Größe des Übergabe Parameters zurück
    ''' </summary>
    ''' <param name="SizeF"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetHalfOfSize(ByVal SizeF As SizeF) As SizeF
        GetHalfOfSize = New SizeF(SizeF.Width / 2.0F, SizeF.Height / 2.0F)
    End Function

    ''' <summary>
    ''' Gibt eine Halbe Größe des Übergabe Parameters zurück
    ''' </summary>
    ''' <param name="Size"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetHalfOfSize(ByVal Size As Size) As Size
        ' Floor rounds toward negative infinity, so 5 halves to 2 but -5 halves to -3.
        GetHalfOfSize = New Size(CInt(Math.Floor(Size.Width / 2.0)), CInt(Math.Floor(Size.Height / 2.0)))
    End Function


    ''' <summary>
    ''' Gibt das Produkt von beiden Größenparametern zurück
    ''' </summary>
    ''' <param name="Size1"></param>
    ''' <param name="Size2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSizeProduct(ByVal Size1 As Size, ByVal Size2 As Size) As Size

        ' IsEmpty is true only when both dimensions are 0, so 0×5 counts as non-empty. Either
        ' branch matches plain multiplication, so 3×4 times 2×5 gives 6×20. An Integer overflow
        ' here is not caught.
        If Not Size1.IsEmpty AndAlso Not Size2.IsEmpty Then
            GetSizeProduct = New Size(Size1.Width * Size2.Width, Size1.Height * Size2.Height)
        Else
            GetSizeProduct = New Size
        End If

    End Function

    ''' <summary>
    ''' Gibt das Produkt von beiden Größenparametern zurück
    ''' </summary>
    ''' <param name="Size1"></param>
    ''' <param name="Size2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSizeProduct(ByVal Size1 As SizeF, ByVal Size2 As SizeF) As SizeF

        If Not Size1.IsEmpty AndAlso Not Size2.IsEmpty Then
            GetSizeProduct = New SizeF(Size1.Width * Size2.Width, Size1.Height * Size2.Height)
        Else
            GetSizeProduct = New SizeF
        End If

    End Function

    ''' <summary>
    ''' Gibt die Summe aus beiden Übergabeparametern zurück wobei die Ausgabe leer ausgegeben wird wenn beide oder ein Übergabeparameter leer ist
    ''' </summary>
    ''' <param name="Size1"></param>
    ''' <param name="Size2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSizeSum(ByVal Size1 As SizeF, ByVal Size2 As SizeF) As SizeF

        ' Unlike the Size overload, one empty operand makes the whole result empty instead of
        ' returning the other operand. 2×3 plus 0×0 gives 0×0.
        If Not Size1.IsEmpty AndAlso Not Size2.IsEmpty Then
            Try
                GetSizeSum = New SizeF(Size1.Width + Size2.Width, Size1.Height + Size2.Height)
            Catch ex As Exception
                GetSizeSum = New SizeF
            End Try

        Else
            GetSizeSum = New SizeF
        End If


    End Function

    ''' <summary>
    ''' Gibt die Summe aus beiden Übergabeparametern zurück wobei die Ausgabe leer ausgegeben wird wenn beide Übergabeparameter leer ist sonst wird der gültige Paramter ausgegeben
    ''' </summary>
    ''' <param name="Size1"></param>
    ''' <param name="Size2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSizeSum(ByVal Size1 As Size, ByVal Size2 As Size) As Size

        If Not Size1.IsEmpty AndAlso Not Size2.IsEmpty Then
            ' With VB's default overflow checking, an Integer overflow is caught and yields an
            ' empty size.
            Try
                GetSizeSum = New Size(Size1.Width + Size2.Width, Size1.Height + Size2.Height)
            Catch ex As Exception
                GetSizeSum = New Size
            End Try

        Else
            ' An empty size is 0×0, so this returns the same as plain addition. 2×3 plus 0×0 gives
            ' 2×3.
            If Size1.IsEmpty Then
                GetSizeSum = Size2
            Else
                GetSizeSum = Size1
            End If
        End If


    End Function

    ''' <summary>
    ''' Ermittelt die Differenz des ersten zum zweiten Übergabeparameter. Ist nur ein Übergabeparameter ungültig werden diese getauscht
    ''' </summary>
    ''' <param name="Size1"></param>
    ''' <param name="Size2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSizeDifference(ByVal Size1 As SizeF, ByVal Size2 As SizeF) As SizeF

        If Not Size1.IsEmpty AndAlso Not Size2.IsEmpty Then
            Try
                GetSizeDifference = New SizeF(Size1.Width - Size2.Width, Size1.Height - Size2.Height)
            Catch ex As Exception
                GetSizeDifference = New SizeF
            End Try
        Else
            ' An empty first operand gives the negated second, and an empty second returns the
            ' first, both matching plain subtraction. 0×0 minus 2×3 gives -2×-3.
            If Size1.IsEmpty Then
                GetSizeDifference = New SizeF(-Size2.Width, -Size2.Height)
            Else
                GetSizeDifference = Size1
            End If
        End If


    End Function

    ''' <summary>
    ''' Ermittelt die Differenz des ersten zum zweiten Übergabeparameter. Ist nur ein Übergabeparameter ungültig werden diese getauscht
    ''' </summary>
    ''' <param name="Size1"></param>
    ''' <param name="Size2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSizeDifference(ByVal Size1 As Size, ByVal Size2 As Size) As Size

        If Not Size1.IsEmpty AndAlso Not Size2.IsEmpty Then
            Try
                GetSizeDifference = New Size(Size1.Width - Size2.Width, Size1.Height - Size2.Height)
            Catch ex As Exception
                GetSizeDifference = New Size
            End Try
        Else
            If Size1.IsEmpty Then
                GetSizeDifference = New Size(0 - Size2.Width, 0 - Size2.Height)
            Else
                GetSizeDifference = Size1
            End If
        End If


    End Function
    ''' <summary>
    ''' Ermittelt eine Relative größe zur Basis Größe
    ''' </summary>
    ''' <param name="Size"></param>
    ''' <param name="BaseSize"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetRelativeSize(ByVal Size As SizeF, ByVal BaseSize As SizeF) As SizeF

        ' Only a base with both dimensions 0 is rejected. A single zero dimension divides by zero
        ' in Single and gives Infinity or NaN, so 0×3 relative to 0×6 gives NaN×0.5. 4×3 relative
        ' to 8×6 gives 0.5×0.5.
        If Not BaseSize.IsEmpty AndAlso Not Size.IsEmpty AndAlso BaseSize <> New SizeF(0, 0) Then
            GetRelativeSize = New SizeF(Size.Width / BaseSize.Width, Size.Height / BaseSize.Height)
        Else
            GetRelativeSize = New SizeF
        End If


    End Function

    ''' <summary>
    ''' Gibt die Summe aus beiden Übergabeparametern zurück wobei die Ausgabe leer ausgegeben wird wenn beide Übergabeparameter leer ist sonst wird der gültige Paramter ausgegeben
    ''' </summary>
    ''' <param name="Point1"></param>
    ''' <param name="Point2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPointSum(ByVal Point1 As Point, ByVal Point2 As Point) As Point

        ' IsEmpty means X and Y are both 0. An empty operand returns the other point, matching
        ' plain addition, and an overflowing Integer sum gives Point.Empty.
        If Not Point1.IsEmpty AndAlso Not Point2.IsEmpty Then
            Try
                GetPointSum = New Point(Point1.X + Point2.X, Point1.Y + Point2.Y)
            Catch ex As Exception
                GetPointSum = New Point
            End Try

        Else
            If Point1.IsEmpty Then
                GetPointSum = Point2
            Else
                GetPointSum = Point1
            End If
        End If


    End Function

    ''' <summary>
    ''' Gibt die Summe aus beiden Übergabeparametern zurück wobei die Ausgabe leer ausgegeben wird wenn beide Übergabeparameter leer ist sonst wird der gültige Paramter ausgegeben
    ''' </summary>
    ''' <param name="Point1"></param>
    ''' <param name="Point2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPointSum(ByVal Point1 As PointF, ByVal Point2 As PointF) As PointF

        ' Unlike GetSizeSum for SizeF, an empty operand here returns the other point.
        If Not Point1.IsEmpty AndAlso Not Point2.IsEmpty Then
            Try
                GetPointSum = New PointF(Point1.X + Point2.X, Point1.Y + Point2.Y)
            Catch ex As Exception
                GetPointSum = New PointF
            End Try

        Else
            If Point1.IsEmpty Then
                GetPointSum = Point2
            Else
                GetPointSum = Point1
            End If
        End If


    End Function

    ''' <summary>
    ''' Ermittelt die Differenz des ersten zum zweiten Übergabeparameter. Ist nur ein Übergabeparameter ungültig werden diese getauscht
    ''' </summary>
    ''' <param name="Point1"></param>
    ''' <param name="Point2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPointDifference(ByVal Point1 As Point, ByVal Point2 As Point) As Point

        ' An empty first point gives the negated second, so (0,0) minus (2,3) gives (-2,-3). An
        ' Integer overflow yields Point.Empty.
        If Not Point1.IsEmpty AndAlso Not Point2.IsEmpty Then
            Try
                GetPointDifference = New Point(Point1.X - Point2.X, Point1.Y - Point2.Y)
            Catch ex As Exception
                GetPointDifference = New Point
            End Try
        Else
            If Point1.IsEmpty Then
                GetPointDifference = New Point(0 - Point2.X, 0 - Point2.Y)
            Else
                GetPointDifference = Point1
            End If
        End If


    End Function

    ''' <summary>
    ''' Ermittelt die Differenz des ersten zum zweiten Übergabeparameter. Ist nur ein Übergabeparameter ungültig werden diese getauscht
    ''' </summary>
    ''' <param name="Point1"></param>
    ''' <param name="Point2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPointDifference(ByVal Point1 As PointF, ByVal Point2 As PointF) As PointF

        If Not Point1.IsEmpty AndAlso Not Point2.IsEmpty Then
            Try
                GetPointDifference = New PointF(Point1.X - Point2.X, Point1.Y - Point2.Y)
            Catch ex As Exception
                GetPointDifference = New PointF
            End Try
        Else
            If Point1.IsEmpty Then
                GetPointDifference = New PointF(-Point2.X, -Point2.Y)
            Else
                GetPointDifference = Point1
            End If
        End If


    End Function
End Class
