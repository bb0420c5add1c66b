''' <summary>
''' Converts a set of equally spaced samples around one full turn into cosine and sine coefficients
''' and back, for sample counts of 2, 4, 6, 8, 12 and 16. GetSineCosineTransformation multiplies the
''' samples by a fixed matrix for each count, and gives coefficients ordered as the mean, then
''' cosine and sine of each harmonic, and last the cosine of the highest harmonic.
''' GetValueFromSineCosineTransformation evaluates that series at any angle. The resampling, reverse
''' and rank-changing functions all work by evaluating it at new equally spaced angles. Counts
''' outside the supported set give NaN or Nothing.
''' </summary>
Public MustInherit Class CosinusSinusTransformation

    ''' <summary>
    ''' Same series evaluation with the angle in degrees; for example 90 becomes 90 / 180 · π = π/2
    ''' radians before the call.
    ''' </summary>
    Public Shared Function GetValueFromSineCosineTransformationDegree(AngleInDegree As Double, TransformationCoefficient() As Double) As Double
        Return GetValueFromSineCosineTransformation(AngleInDegree / 180 * Math.PI, TransformationCoefficient)
    End Function

    ''' <summary>
    ''' Evaluates c0 + c1·cos θ + c2·sin θ + c3·cos 2θ + c4·sin 2θ + … with Angle in radians. Index
    ''' 2h−1 multiplies cos hθ and index 2h multiplies sin hθ, and the last index holds the cosine
    ''' of the top harmonic with no matching sine. With the coefficients {2.5, −1, −1, −0.5} at θ =
    ''' π/2 the sum is 2.5 + 0 − 1 + 0.5 = 2.
    ''' </summary>
    Public Shared Function GetValueFromSineCosineTransformation(Angle As Double, TransformationCoefficient() As Double) As Double
        ' NaN stays the result for every coefficient count not handled below, since there is no
        ' Case Else.
        Dim ret As Double = Double.NaN


        Select Case TransformationCoefficient.Count
            Case 2, 4, 6, 8, 12, 16
                ret = TransformationCoefficient(0) + TransformationCoefficient(1) * Math.Cos(Angle)
                ' Each nested test adds the next terms only when the array is long enough, so a
                ' shorter array stops before reading indices it lacks.
                If TransformationCoefficient.Count > 2 Then
                    ret += TransformationCoefficient(2) * Math.Sin(Angle) + TransformationCoefficient(3) * Math.Cos(2 * Angle)
                    If TransformationCoefficient.Count > 4 Then
                        ret += TransformationCoefficient(4) * Math.Sin(2 * Angle) + TransformationCoefficient(5) * Math.Cos(3 * Angle)
                        If TransformationCoefficient.Count > 6 Then
                            ret += TransformationCoefficient(6) * Math.Sin(3 * Angle) + TransformationCoefficient(7) * Math.Cos(4 * Angle)
                            ' Supported counts jump from 8 to 12, so this block adds two pairs at
                            ' once (sine 4 through cosine 6); the block below likewise adds sine 6
                            ' through cosine 8 for 16 coefficients.
                            If TransformationCoefficient.Count > 8 Then
                                ret += TransformationCoefficient(8) * Math.Sin(4 * Angle) + TransformationCoefficient(9) * Math.Cos(5 * Angle)
                                ret += TransformationCoefficient(10) * Math.Sin(5 * Angle) + TransformationCoefficient(11) * Math.Cos(6 * Angle)
                                If TransformationCoefficient.Count > 12 Then
                                    ret += TransformationCoefficient(12) * Math.Sin(6 * Angle) + TransformationCoefficient(13) * Math.Cos(7 * Angle)
                                    ret += TransformationCoefficient(14) * Math.Sin(7 * Angle) + TransformationCoefficient(15) * Math.Cos(8 * Angle)
                                End If
                            End If
                        End If
                    End If
                End If

            ' Odd counts 3, 5 and 7 are listed but do nothing, so they return NaN like any other
            ' unsupported count.
            Case 3
            Case 5
            Case 7
        End Select

        Return ret
    End Function

    ''' <summary>
    ''' this returns an array of values which lie on the original measured data points and were resampled from teh cos sin
    ''' transformations. 
    ''' </summary>
    ''' <param name="MeasuredValues"></param>
    ''' <param name="NewResolution"></param>
    ''' <returns></returns>
    Public Shared Function GetMeasuredValuesResampled(ByVal MeasuredValues() As Double, ByVal NewResolution As Integer) As Double()
        ' Equal length returns the same array instance, not a copy, so changes to the result reach
        ' the caller's input.
        If NewResolution = MeasuredValues.Count Then
            Return MeasuredValues
        End If


        ' Only the target resolution is checked here; the input length must also be 2, 4, 6, 8, 12
        ' or 16 for GetSineCosineTransformation to produce coefficients.
        Select Case NewResolution
            Case 2, 4, 6, 8, 12, 16
                ' The coefficients describe a periodic curve through the original samples, and
                ' sampling it at NewResolution evenly spaced angles from 0 gives the new points.
                ' For example, 8 inputs resampled to 4 are read at 0, 90, 180 and 270 degrees,
                ' which are the angles of inputs 0, 2, 4 and 6, so those values come back up to
                ' rounding.
                Dim sct() As Double = GetSineCosineTransformation(MeasuredValues)
                Dim y(NewResolution - 1) As Double
                Dim AngleStep As Double = Math.PI * 2 / NewResolution
                Dim i As Integer
                For i = 0 To NewResolution - 1
                    y(i) = GetValueFromSineCosineTransformation(i * AngleStep, sct)
                Next
                Return y
            Case 3
            Case 5
            Case 7
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Inverse of GetSineCosineTransformation. It evaluates the series at as many equally spaced
    ''' angles as there are coefficients, i·360/Rank degrees, so 6 coefficients give samples at 0,
    ''' 60, …, 300 degrees. Passing in the output of the forward transform returns the original
    ''' samples up to rounding.
    ''' </summary>
    Public Shared Function GetReverseSineCosineTransformation(TransformationCoefficient() As Double) As Double()
        Dim Rank As Integer = TransformationCoefficient.Count
        Dim mes(Rank - 1) As Double
        Dim i As Integer

        Select Case Rank
            Case 2, 4, 6, 8, 12, 16
                For i = 0 To Rank - 1
                    ' VB's / operator yields a Double, so for Rank 16 the angle 1·360/16 is 22.5
                    ' rather than a truncated 22.
                    mes(i) = GetValueFromSineCosineTransformationDegree(i * 360 / Rank, TransformationCoefficient)
                Next
            Case Else
                Return Nothing
        End Select
        Return mes
    End Function

    ''' <summary>
    ''' Gives Rank coefficients from samples of any supported length. The samples are first
    ''' resampled onto Rank evenly spaced angles through their own series, then transformed. No
    ''' shortcut applies when the lengths already agree, so the data always passes through a
    ''' transform, an evaluation and a second transform.
    ''' </summary>
    Public Shared Function GetSineCosineTransformation(MeasuredValues() As Double, Rank As Integer) As Double()
        Select Case Rank
            Case 2, 4, 6, 8, 12, 16
                Dim CoefMes() As Double = CosinusSinusTransformation.GetSineCosineTransformation(MeasuredValues)
                Dim NewMeasure(Rank - 1) As Double
                Dim AngleStep As Double = Math.PI * 2 / Rank
                Dim i As Integer
                For i = 0 To Rank - 1
                    NewMeasure(i) = GetValueFromSineCosineTransformation(i * AngleStep, CoefMes)
                Next
                Return CosinusSinusTransformation.GetSineCosineTransformation(NewMeasure)
            Case 3
            Case 5
            Case 7
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Forward transform: coefficient i is (1/N)·Σ row_i(k)·x_k over the N samples. Row 0 is all
    ''' ones and gives the mean. The inner rows hold 2·cos(h·k·360°/N) and 2·sin(h·k·360°/N)
    ''' alternately for h = 1, 2, …. The last row alternates ±1 for the top cosine, without the
    ''' factor 2. For x = {1, 2, 3, 4}: c0 = 10/4 = 2.5, c1 = (2 − 6)/4 = −1, c2 = (4 − 8)/4 = −1,
    ''' c3 = (1 − 2 + 3 − 4)/4 = −0.5.
    ''' </summary>
    Public Shared Function GetSineCosineTransformation(MeasuredValues() As Double) As Double()
        If MeasuredValues Is Nothing Then
            Return Nothing
        End If
        ' Exact matrix entries for the angle steps used: √3 is 2·sin 60°, √2 is 2·cos 45°, and the
        ' nested roots below are 2·sin 22.5° and 2·cos 22.5° for the 16-point rows.
        Dim c3 As Double = Math.Sqrt(3)
        Dim s2 As Double = Math.Sqrt(2)
        Dim m8 As Double = Math.Sqrt(2 - s2)
        Dim m6 As Double = Math.Sqrt(2 + s2)
        Dim ret(0) As Double
        ' Rows are added in the same order as the coefficients they produce, which must match the
        ' index order GetValueFromSineCosineTransformation reads.
        Dim Trans As New List(Of Double())
        Dim tLine() As Double = Nothing
        ' The count selects the matrix; lengths other than 2, 4, 6, 8, 12 and 16 reach Case Else
        ' and return Nothing.
        Dim Rank As Integer = MeasuredValues.Count
        Dim resfactor As Double = 1 / Rank

        Select Case Rank
            Case 2
                tLine = {+1, +1}
                Trans.Add(tLine)
                tLine = {+1, -1}
                Trans.Add(tLine)

            Case 4
                tLine = {+1, +1, +1, +1}
                Trans.Add(tLine)
                tLine = {+2, +0, -2, +0}
                Trans.Add(tLine)
                tLine = {+0, +2, +0, -2}
                Trans.Add(tLine)
                tLine = {+1, -1, +1, -1}
                Trans.Add(tLine)

            Case 6
                tLine = {+1, +1, +1, +1, +1, +1}
                Trans.Add(tLine)
                tLine = {+2, +1, -1, -2, -1, +1}
                Trans.Add(tLine)
                tLine = {+0, +c3, +c3, +0, -c3, -c3}
                Trans.Add(tLine)
                tLine = {+2, -1, -1, +2, -1, -1}
                Trans.Add(tLine)
                tLine = {+0, +c3, -c3, +0, +c3, -c3}
                Trans.Add(tLine)
                tLine = {+1, -1, +1, -1, +1, -1}
                Trans.Add(tLine)
                ' 1/6 in calculation general
            Case 8
                tLine = {1, 1, 1, 1, 1, 1, 1, 1}
                Trans.Add(tLine)
                tLine = {2, s2, 0, -s2, -2, -s2, 0, s2}
                Trans.Add(tLine)
                tLine = {0, s2, 2, s2, 0, -s2, -2, -s2}
                Trans.Add(tLine)
                tLine = {2, 0, -2, 0, 2, 0, -2, 0}
                Trans.Add(tLine)
                tLine = {0, 2, 0, -2, 0, 2, 0, -2}
                Trans.Add(tLine)
                tLine = {2, -s2, 0, s2, -2, s2, 0, -s2}
                Trans.Add(tLine)
                tLine = {0, s2, -2, s2, 0, -s2, 2, -s2}
                Trans.Add(tLine)
                tLine = {1, -1, 1, -1, 1, -1, 1, -1}
                Trans.Add(tLine)

            Case 12
                tLine = {+1, +1, +1, +1, +1, +1, +1, +1, +1, +1, +1, +1}
                Trans.Add(tLine)
                tLine = {+2, +c3, +1, +0, -1, -c3, -2, -c3, -1, +0, +1, +c3}
                Trans.Add(tLine)
                tLine = {+0, +1, +c3, +2, +c3, +1, +0, -1, -c3, -2, -c3, -1}
                Trans.Add(tLine)
                tLine = {+2, +1, -1, -2, -1, +1, +2, +1, -1, -2, -1, +1}
                Trans.Add(tLine)
                tLine = {+0, +c3, +c3, +0, -c3, -c3, +0, +c3, +c3, +0, -c3, -c3}
                Trans.Add(tLine)
                tLine = {+2, +0, -2, +0, +2, +0, -2, +0, +2, +0, -2, +0}
                Trans.Add(tLine)
                tLine = {+0, +2, +0, -2, +0, +2, +0, -2, +0, +2, +0, -2}
                Trans.Add(tLine)
                tLine = {+2, -1, -1, +2, -1, -1, +2, -1, -1, +2, -1, -1}
                Trans.Add(tLine)
                tLine = {+0, +c3, -c3, +0, +c3, -c3, +0, +c3, -c3, +0, +c3, -c3}
                Trans.Add(tLine)
                tLine = {+2, -c3, +1, +0, -1, +c3, -2, +c3, -1, +0, +1, -c3}
                Trans.Add(tLine)
                tLine = {+0, +1, -c3, +2, -c3, +1, +0, -1, +c3, -2, +c3, -1}
                Trans.Add(tLine)
                tLine = {+1, -1, +1, -1, +1, -1, +1, -1, +1, -1, +1, -1}
                Trans.Add(tLine)

            Case 16

                tLine = {+1, +1, +1, +1, +1, +1, +1, +1, +1, +1, +1, +1, +1, +1, +1, +1}
                Trans.Add(tLine)
                tLine = {+2, +m6, +s2, +m8, +0, -m8, -s2, -m6, -2, -m6, -s2, -m8, +0, +m8, +s2, +m6}
                Trans.Add(tLine)
                tLine = {+0, +m8, +s2, +m6, +2, +m6, +s2, +m8, +0, -m8, -s2, -m6, -2, -m6, -s2, -m8}
                Trans.Add(tLine)
                tLine = {+2, +s2, +0, -s2, -2, -s2, +0, +s2, +2, +s2, +0, -s2, -2, -s2, +0, +s2}
                Trans.Add(tLine)
                tLine = {+0, +s2, +2, +s2, +0, -s2, -2, -s2, +0, +s2, +2, +s2, +0, -s2, -2, -s2}
                Trans.Add(tLine)
                tLine = {+2, +m8, -s2, -m6, +0, +m6, +s2, -m8, -2, -m8, +s2, +m6, +0, -m6, -s2, +m8}
                Trans.Add(tLine)
                tLine = {+0, +m6, +s2, -m8, -2, -m8, +s2, +m6, +0, -m6, -s2, +m8, +2, +m8, -s2, -m6}
                Trans.Add(tLine)
                tLine = {+2, +0, -2, +0, +2, +0, -2, +0, +2, +0, -2, +0, +2, +0, -2, +0}
                Trans.Add(tLine)
                tLine = {+0, +2, +0, -2, +0, +2, +0, -2, +0, +2, +0, -2, +0, +2, +0, -2}
                Trans.Add(tLine)
                tLine = {+2, -m8, -s2, +m6, +0, -m6, +s2, +m8, -2, +m8, +s2, -m6, +0, +m6, -s2, -m8}
                Trans.Add(tLine)
                tLine = {+0, +m6, -s2, -m8, +2, -m8, -s2, +m6, +0, -m6, +s2, +m8, -2, +m8, +s2, -m6}
                Trans.Add(tLine)
                tLine = {+2, -s2, +0, +s2, -2, +s2, +0, -s2, +2, -s2, +0, +s2, -2, +s2, +0, -s2}
                Trans.Add(tLine)
                tLine = {+0, +s2, -2, +s2, +0, -s2, +2, -s2, +0, +s2, -2, +s2, +0, -s2, +2, -s2}
                Trans.Add(tLine)
                tLine = {+2, -m6, +s2, -m8, +0, +m8, -s2, +m6, -2, +m6, -s2, +m8, +0, -m8, +s2, -m6}
                Trans.Add(tLine)
                tLine = {+0, +m8, -s2, +m6, -2, +m6, -s2, +m8, +0, -m8, +s2, -m6, +2, -m6, +s2, -m8}
                Trans.Add(tLine)
                tLine = {+1, -1, +1, -1, +1, -1, +1, -1, +1, -1, +1, -1, +1, -1, +1, -1}
                Trans.Add(tLine)
            Case Else
                Return Nothing
        End Select

        Dim TransMat()() As Double = Trans.ToArray
        ' The placeholder one-element array is replaced by one slot per coefficient.
        ReDim ret(Rank - 1)
        Dim i As Integer
        Dim k As Integer
        For i = 0 To Rank - 1
            ret(i) = 0
            For k = 0 To Rank - 1
                ret(i) += TransMat(i)(k) * MeasuredValues(k)
            Next
            ret(i) = resfactor * ret(i)
        Next

        Return ret
    End Function


End Class
