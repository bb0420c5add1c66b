' Models wind statistics as a wind rose. WindStrengthRose holds one WindstrengthDistribution per
' direction index, including index 0 for calms, and each distribution stores a percentage share
' per Beaufort class. Setting a share goes through the distribution, which checks that the
' rose-wide total of classes 1 to 12 stays at or below 100. It then asks the rose to recompute the
' calms as the remainder and spread them evenly into every distribution's Calmen slot. Resampling
' to another partition passes each Beaufort class through CosinusSinusTransformation, and the Wind
' helpers turn a speed into a Beaufort number and a direction into a sector angle.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
#Region "Windstärkeklassen"

Public Enum Beaufort
    Calmen
    Beaufort1
    Beaufort2
    Beaufort3
    Beaufort4
    Beaufort5
    Beaufort6
    Beaufort7
    Beaufort8
    Beaufort9
    Beaufort10
    Beaufort11
    Beaufort12
End Enum
#End Region

#Region "Windrichtungssektoren"
''' <summary>
''' Die 12 Hauptrichtungen zwischen N und N wobei die Richtungen in der Bedeutung die Richtung bezeichnen, aus der
''' der Wind weht.
''' </summary>
Public Enum Windrose12
    Calms
    N0
    N30
    O60
    O90
    O120
    S150
    S180
    S210
    W240
    W270
    W300
    N330
End Enum

''' <summary>
''' Die 16 Hauptrichtungen zwischen N und N wobei die Richtungen in der Bedeutung die Richtung bezeichnen, aus der
''' der Wind weht.
''' </summary>
Public Enum Windrose16
    Calms
    N
    NNO
    NO
    ONO
    O
    OSO
    SO
    SSO
    S
    SSW
    SW
    WSW
    W
    WNW
    NW
    NNW
End Enum

Public Enum Windrose4
    Calms
    N
    O
    S
    W
End Enum

Public Enum Windrose8
    Calms
    N
    NO
    O
    SO
    S
    SW
    W
    NW
End Enum

Public Enum WindrosePartition As Integer
    Parts4 = 0
    Parts8 = 1
    Parts12 = 2
    Parts16 = 3
End Enum
#End Region

Public Class WindstrengthDistribution
    ''' <summary>
    ''' Indexed directly by Beaufort value: slot 0 (Calmen) holds this direction's part of the
    ''' calms, and slots 1 to 12 hold the classes.
    ''' </summary>
    Private _Distribution() As Double = New Double(EnumWrapper.Count(GetType(Beaufort))) {}
    Public ReadOnly Property Distribution() As Double()
        Get
            ' Returns the live array, so a caller that writes into it skips the checks in SetValue
            ' and does not update the calms.
            Return _Distribution
        End Get
    End Property
    Sub New(ByVal Rose As WindStrengthRose, ByVal PartitionIndex As Integer)
        ParentRose = Rose
        Me.PartitionIndex = PartitionIndex
    End Sub

    Public Function SetValue(ByVal Strength As Beaufort, ByVal Value As Double) As Boolean
        ' Accepts only values from 0 to 100 and only non-calm classes; calms are never set here
        ' but derived in EvalCalms.
        If Value >= 0 AndAlso Value <= 100 AndAlso Strength <> Beaufort.Calmen Then
            Dim SumNonCalms As Double = ParentRose.GetSumExcludeCalms
            Dim ValueOld As Double = ParentRose.Calms
            Dim ValueLocOld As Double = _Distribution(Strength)
            ' Rose-wide non-calm total after the change: the old total minus this slot's old share
            ' plus the new one. Example: a total of 90, a slot holding 10 and a new value of 25
            ' give 105, so the call returns False and nothing changes.
            Dim ValueNew As Double = SumNonCalms + (Value - ValueLocOld)
            If ValueNew <= 100 Then
                _Distribution(Strength) = Value
                ' Calms are recomputed for the whole rose, since every direction's Calmen slot
                ' depends on the new total.
                ParentRose.EvalCalms()
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Public Sub SetCalms(ByVal Value As Double)
        ' No range check is made; in the shown code only EvalCalms calls this, passing the even
        ' share of the calms.
        _Distribution(Beaufort.Calmen) = Value
    End Sub

    Public Function GetValue(ByVal Strength As Beaufort) As Double
        ' For Calmen this returns this direction's share of the calms, not the rose total.
        Return _Distribution(Strength)
    End Function

    Public Function GetSumBeaufort1To12() As Double
        Dim Summe As Double = 0
        ' Slot 0 is skipped, so calms never count toward the 100 % limit.
        For i As Integer = 1 To 12
            Summe += Distribution(i)
        Next i
        Return Summe
    End Function

    Private PartitionIndex As Integer = 0
    Private ParentRose As WindStrengthRose = Nothing
End Class

Public Class WindStrengthRose
    Private _PartitionCount As WindrosePartition = WindrosePartition.Parts12
    Private _DirectionNames As String() = Nothing
#Region "Rosenspeicher"

    ''' <summary>
    ''' The two dictionaries map a direction index to its distribution and back.
    ''' </summary>
    Private RoseOfDirectionIndex As Dictionary(Of Integer, WindstrengthDistribution) = Nothing
    Private RoseOfWindstrengthDistribution As Dictionary(Of WindstrengthDistribution, Integer) = Nothing

#End Region

    Sub New(ByVal PartitionCount As WindrosePartition)
        _PartitionCount = PartitionCount
        Select Case PartitionCount
            Case WindrosePartition.Parts16
                _DirectionNames = EnumWrapper.GetNameList(GetType(Windrose16), False).ToArray
            Case WindrosePartition.Parts12
                _DirectionNames = EnumWrapper.GetNameList(GetType(Windrose12), False).ToArray
            Case WindrosePartition.Parts8
                _DirectionNames = EnumWrapper.GetNameList(GetType(Windrose8), False).ToArray
            Case WindrosePartition.Parts4
                _DirectionNames = EnumWrapper.GetNameList(GetType(Windrose4), False).ToArray
        End Select

        RoseOfDirectionIndex = New Dictionary(Of Integer, WindstrengthDistribution)
        RoseOfWindstrengthDistribution = New Dictionary(Of WindstrengthDistribution, Integer)
        ' The loop bound is inclusive, so Parts12 (array entry 12) creates 13 distributions with
        ' keys 0 to 12, matching the Windrose12 members including Calms; this is why the direction
        ' enums can serve directly as keys.
        For i As Integer = 0 To New Integer() {4, 8, 12, 16}(PartitionCount)
            Dim f0 As New WindstrengthDistribution(Me, i)
            RoseOfDirectionIndex.Add(i, f0)
            RoseOfWindstrengthDistribution.Add(f0, i)
        Next
        ' Only the total is set here; the per-direction Calmen slots stay 0 until the first
        ' successful SetValue runs EvalCalms.
        Me._Calms = 100
    End Sub

    Public Function SetValue(ByVal CardinalDirection As Windrose16, ByVal BaufortClass As Beaufort, ByVal RelativeValue As Double) As Boolean
        ' The enum is widened to its Integer value and used as the key; a direction beyond this
        ' rose's partition throws KeyNotFoundException, unlike in the Integer overload.
        Return RoseOfDirectionIndex(CardinalDirection).SetValue(BaufortClass, RelativeValue)
    End Function
    Public Function SetValue(ByVal CardinalDirection As Windrose12, ByVal BaufortClass As Beaufort, ByVal RelativeValue As Double) As Boolean
        Return RoseOfDirectionIndex(CardinalDirection).SetValue(BaufortClass, RelativeValue)
    End Function
    Public Function SetValue(ByVal CardinalDirection As Windrose8, ByVal BaufortClass As Beaufort, ByVal RelativeValue As Double) As Boolean
        Return RoseOfDirectionIndex(CardinalDirection).SetValue(BaufortClass, RelativeValue)
    End Function
    Public Function SetValue(ByVal CardinalDirection As Windrose4, ByVal BaufortClass As Beaufort, ByVal RelativeValue As Double) As Boolean
        Return RoseOfDirectionIndex(CardinalDirection).SetValue(BaufortClass, RelativeValue)
    End Function

    Public Function SetValue(ByVal CardinalDirection As Integer, ByVal BaufortClass As Beaufort, ByVal RelativeValue As Double) As Boolean
        ' Any failure, including an unknown direction index, becomes False instead of an
        ' exception.
        Try
            Return RoseOfDirectionIndex(CardinalDirection).SetValue(BaufortClass, RelativeValue)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public ReadOnly Property PartitionCount As WindrosePartition
        Get
            Return _PartitionCount
        End Get
    End Property

    Public ReadOnly Property Calms As Double
        Get
            Return _Calms
        End Get
    End Property
    Private _Calms As Double = 100

    ''' <summary>
    ''' Ressamples wind rose by cosinus/sinus transformation to the target partitioning
    ''' </summary>
    ''' <param name="Partitioning">Target Partitioning</param>
    ''' <remarks>
    ''' <para>
    ''' Only if the Windrose is completely valid (i.e. this.Valid is true, calms default to 100) 
    ''' the results will be also valid.
    ''' </para>
    ''' </remarks>
    Public Function GetRoseResampled(ByVal Partitioning As WindrosePartition) As WindStrengthRose
        Dim BeaufortOffset As Integer = EnumWrapper.GetIntegerNumberInName(GetType(WindrosePartition), Partitioning)
        Dim RoseResampled As New WindStrengthRose(Partitioning)
        For i As Integer = 1 To Beaufort.Beaufort12           'Windstärke durchlaufen
            ' Collects class i from every direction key, the calm entry 0 included, at the
            ' position given by the key.
            Dim ValuesOnMasterGrid() As Double = New Double(RoseOfDirectionIndex.Keys.Count) {}
            For Each DirectionIndex As Integer In RoseOfDirectionIndex.Keys
                ValuesOnMasterGrid(DirectionIndex) = RoseOfDirectionIndex(DirectionIndex).GetValue(i)
            Next
            Dim ValuesResampled As Double() = CosinusSinusTransformation.GetMeasuredValuesResampled(ValuesOnMasterGrid, Partitioning)
            ' Sectors 1 to N are written through the Integer SetValue, so a share that would push
            ' the new rose's total above 100 is dropped silently; because classes run from 1
            ' upward, only the later classes can be rejected.
            For j As Integer = 1 To New Integer() {4, 8, 12, 16}(Partitioning)              'Sektoren durchlaufen
                RoseResampled.SetValue(j, CType(i, Beaufort), ValuesResampled(j))
            Next
        Next
        Return RoseResampled
    End Function

    ''' <summary>
    ''' Includes the distribution at key 0, but only its classes 1 to 12.
    ''' </summary>
    Public Function GetSumExcludeCalms() As Double
        Dim Summe As Double = 0
        For Each WStr As WindstrengthDistribution In RoseOfDirectionIndex.Values
            Summe += WStr.GetSumBeaufort1To12
        Next
        Return Summe
    End Function

    Public Sub EvalCalms()
        Dim SummeNonCalms As Double = GetSumExcludeCalms()
        ' Example: shares summing to 40 give calms of 60.
        _Calms = 100 - SummeNonCalms
        ' Valid only when the non-calm total lies between 0 and 100; otherwise the Calmen slots
        ' keep their previous values.
        _Valid = _Calms >= 0 AndAlso _Calms <= 100
        If _Valid Then
            For Each WStr As WindstrengthDistribution In RoseOfDirectionIndex.Values
                ' The divisor counts all distributions, key 0 included: with Parts12 and calms of
                ' 60, each of the 13 slots gets 60/13 ≈ 4.62.
                WStr.SetCalms(Calms / RoseOfDirectionIndex.Count)
            Next
        End If
    End Sub

    Public Function GetDirectionNames() As String()
        Return _DirectionNames
    End Function

    Public ReadOnly Property Valid As Boolean
        Get
            Return _Valid
        End Get
    End Property
    Private _Valid As Boolean = True
End Class

Public MustInherit Class Wind
    ''' <summary>
    ''' Wind force according to Beaufort
    ''' </summary>
    ''' <param name="WindSpeed">Wind speed in m/s</param>
    '''<returns>Classification as Integer number</returns>
    Public Shared Function GetBeaufortClassFromWindspeed(ByVal WindSpeed As Double) As Integer
        ' Cases are tested top-down with exclusive upper bounds, and the first match wins: 9.0 m/s
        ' fails < 8 and meets < 10.8, giving 5. Any speed below 0.3, negatives included, gives 0,
        ' and NaN fails every comparison and falls through to 12.
        Select Case WindSpeed
            Case Is < 0.3
                Return 0
            Case Is < 1.6
                Return 1
            Case Is < 3.4
                Return 2
            Case Is < 5.5
                Return 3
            Case Is < 8
                Return 4
            Case Is < 10.8
                Return 5
            Case Is < 13.9
                Return 6
            Case Is < 17.2
                Return 7
            Case Is < 20.8
                Return 8
            Case Is < 24.5
                Return 9
            Case Is < 28.5
                Return 10
            Case Is < 32.7
                Return 11
            Case Is < 0
                Throw New ArgumentOutOfRangeException("Windgeschwindigkeit muss >= 0 m/s sein")
            Case Else
                Return 12
        End Select
    End Function

    Public Shared Function GetWindRoseClass(ByVal DirectionWhereTheWindComesFrom As Double, ByVal WindClassCount As Integer) As Double
        Dim WindDirectionInDegree As Double = DirectionWhereTheWindComesFrom
        ' Brings the angle into the range 0 to 360 inclusive; 360 itself is left unchanged.
        While WindDirectionInDegree > 360
            WindDirectionInDegree -= 360
        End While
        While WindDirectionInDegree < 0
            WindDirectionInDegree += 360
        End While
        Dim Dphi As Double = 360 / WindClassCount
        Dim WinkelZahl As Double = WindDirectionInDegree / Dphi
        ' CType to Integer rounds to the nearest integer, with ties to even, instead of
        ' truncating, so the result is the multiple of Dphi nearest the direction. Example with 12
        ' classes: 100° gives 3.33, so index 3 and 90°; 350° gives 11.67, which rounds to 12 and
        ' wraps to 0.
        Dim WinkelIndex As Integer = CType(WinkelZahl, Integer)
        If WinkelIndex = WindClassCount Then WinkelIndex = 0
        ' Returns the sector angle in degrees, not the sector index.
        Return WinkelIndex * Dphi
    End Function


End Class
