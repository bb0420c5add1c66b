' Stores a rose: a grid of values with one row per ring and one column per sector, plus a ring
' step quantity, a data unit, a rotation angle and a direction flag. The grid is a two-dimensional
' array sized from the ring and sector counts. Changing either count re-creates the grid through
' InitializeRose, which clears every cell. The indexer guards each access with IsValidIndexPair,
' and the minimum and maximum scans cover the whole grid. Two shared factories build sample roses,
' one filled with index products and one with random values.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities

Namespace Editors

    Public Class Rose
        Inherits ccEditorItemBase

#Region "RoseManagement"

        ''' <summary>
        ''' Rings are the first array index and sectors the second. Both counts stay 0 until a
        ''' constructor sets them, and the setters accept only values above zero.
        ''' </summary>
        Private _AnnulusCount As Integer = 0
        Private _SectorCount As Integer = 0
        ''' <summary>
        ''' The dimensions are (rings − 1, sectors − 1), so a rose with 3 rings and 5 sectors holds
        ''' 15 cells indexed from 0.
        ''' </summary>
        Private _RoseData(,) As Double
        Private _AnnulusStep As IPhysicalQuantityOfDoublePresentation_Number
        Private _RoseDataUnit As Measure = Measure.Number
        Private _AnnulusUnitString As String = "m"
        Private _Rotation As Double = 0.0
        Private _ReversedRevolution As Boolean

        ''' <summary>
        ''' Gives a 1×1 grid whose only cell is 1.0. The ring step quantity is not created here, so
        ''' AnnulusStep returns Nothing after this constructor.
        ''' </summary>
        Sub New()
            MyBase.New()
            Me._AnnulusCount = 1
            Me._SectorCount = 1
            Me._Rotation = 0.0
            Me.Labeling = New Naming
            InitializeRose()
            Me._RoseData(0, 0) = 1.0
            Me._ReversedRevolution = False

        End Sub

        Public Sub New(AnnulusCount As Integer, SectorCount As Integer,
                       Optional AnnulusValueName As String = "Rosenwert", Optional AnnulusValue As Double = 1,
                       Optional AnnulusValueUnit As Measure = Measure.Number,
                       Optional RoseDataUnit As Measure = Measure.Number,
                       Optional RotationAngle As Double = 0.0, Optional ReversedRevolution As Boolean = False)

            ' With a count of zero or below, nothing is set: both counts stay 0, the grid is never
            ' created, and the indexer returns NaN for every pair.
            If (AnnulusCount > 0) AndAlso (SectorCount > 0) Then
                Me._AnnulusCount = AnnulusCount
                Me._SectorCount = SectorCount
                ' The step quantity gets open limits, from negative to positive infinity, before
                ' its value is assigned.
                Me._AnnulusStep = New PhysicalQuantityOfDoublePresentation_Number(AnnulusValueName, AnnulusValueUnit,
                                  Double.NegativeInfinity, Double.PositiveInfinity, 1)
                Me._AnnulusStep.Value = AnnulusValue
                Me._RoseDataUnit = RoseDataUnit
                Me._Rotation = RotationAngle
                Me._ReversedRevolution = ReversedRevolution
                Me.Labeling = New Naming
                ' Called last so the grid matches the counts just stored; its cells start at 0.
                InitializeRose()
            End If
        End Sub

        Public Property Rotation As Double
            Get
                Return Me._Rotation
            End Get
            Set(value As Double)
                Me._Rotation = value
            End Set
        End Property

        Public Property ReversedRevolution As Boolean
            Get
                Return Me._ReversedRevolution
            End Get
            Set(value As Boolean)
                Me._ReversedRevolution = value
            End Set
        End Property

        Public ReadOnly Property AnnulusStep As IPhysicalQuantityOfDoublePresentation_Number
            Get
                Return Me._AnnulusStep
            End Get
        End Property

        Public Property RoseDataUnit As Measure
            Get
                Return Me._RoseDataUnit
            End Get
            Set(value As Measure)
                Me._RoseDataUnit = value
            End Set
        End Property

        ''' <summary>
        ''' As the Default property, rose(ring, sector) reads or writes a cell. An out-of-range pair
        ''' reads as NaN and a write to it is dropped; for example, rose(3, 0) on a 3-ring rose
        ''' gives NaN.
        ''' </summary>
        Default Public Property RoseData(Annulus As Integer, Sector As Integer) As Double
            Get
                If IsValidIndexPair(Annulus, Sector) Then
                    Return Me._RoseData(Annulus, Sector)
                Else
                    Return Double.NaN
                End If
            End Get
            Set(value As Double)
                If IsValidIndexPair(Annulus, Sector) Then
                    Me._RoseData(Annulus, Sector) = value
                End If
            End Set
        End Property

        Private Function IsValidIndexPair(Annulus As Integer, Sector As Integer) As Boolean
            If (Annulus >= 0) AndAlso (Annulus < Me._AnnulusCount) Then
                If (Sector >= 0) AndAlso (Sector < Me._SectorCount) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

        Public Property SectorCount As Integer
            Get
                Return Me._SectorCount
            End Get
            Set(value As Integer)
                ' Values of zero or below are ignored. Any accepted value, even the current one,
                ' rebuilds the grid and zeroes every cell, so set the counts before filling in
                ' data.
                If value > 0 Then
                    Me._SectorCount = value
                    InitializeRose()
                End If
            End Set
        End Property

        Public Property AnnulusCount As Integer
            Get
                Return Me._AnnulusCount
            End Get
            Set(value As Integer)
                If value > 0 Then
                    Me._AnnulusCount = value
                    InitializeRose()
                End If
            End Set
        End Property

        Public Property AnnulusUnitString As String
            Get
                Return Me._AnnulusUnitString
            End Get
            Set(value As String)
                Me._AnnulusUnitString = value
            End Set
        End Property

        ''' <summary>
        ''' Starts at negative infinity so that any cell replaces it, and an empty grid returns
        ''' negative infinity. A NaN cell makes Math.Max return NaN, and later cells cannot replace
        ''' it.
        ''' </summary>
        Public Function GetRoseDataMax() As Double

            Dim cValue As Double = Double.NegativeInfinity

            For annulus = 0 To Me._AnnulusCount - 1
                For sector = 0 To Me._SectorCount - 1
                    cValue = Math.Max(cValue, Me._RoseData(annulus, sector))
                Next
            Next

            Return cValue

        End Function

        ''' <summary>
        ''' Mirrors GetRoseDataMax but starts at positive infinity, which is also the result for an
        ''' empty grid.
        ''' </summary>
        Public Function GetRoseDataMin() As Double

            Dim cValue As Double = Double.PositiveInfinity

            For annulus = 0 To Me._AnnulusCount - 1
                For sector = 0 To Me._SectorCount - 1
                    cValue = Math.Min(cValue, Me._RoseData(annulus, sector))
                Next
            Next

            Return cValue

        End Function

        Private Sub InitializeRose()
            ' ReDim without Preserve drops the old values, so the new array starts as all zeros.
            ReDim Me._RoseData(Me._AnnulusCount - 1, Me._SectorCount - 1)
        End Sub

        Overloads Shared Function DefaultRose() As Rose

            Dim x = New Rose(3, 3)
            x.Labeling = New Naming

            With x.Labeling
                .Name = "Default-Rose"
                .Description = "Ein Beispiel für eine Rose"
                .Description = "Eine 'Rose' ist eine Datenstruktur, die für eine bestimmte Anzahl von in Sektoren unterteilten Kreisringen einen Wert verwaltet."
            End With
            ' The 3×3 grid gets ring × sector in each cell: row 0 and column 0 are all 0 and cell
            ' (2, 2) is 4, giving a maximum of 4 and a minimum of 0.
            For annulus = 0 To x.AnnulusCount - 1
                For sector = 0 To x.SectorCount - 1
                    x.RoseData(annulus, sector) = annulus * sector
                Next
            Next

            Return x

        End Function

        Overloads Shared Function DefaultNoiseRose() As Rose

            ' 10 rings of 12 sectors. The ring step is named "Pegel" with value 200 in
            ' Measure.Frequency, and cell data is in Measure.Level.
            Dim x = New Rose(10, 12, "Pegel", 200, Measure.Frequency, Measure.Level)
            x.Labeling = New Naming

            With x.Labeling
                .Name = "Default-LärmRose"
                .Description = "Ein Beispiel für eine Lärmrose"
                .Description = "Eine Lärmrose ist eine Darstellung aus SoundWeather"
            End With

            For annulus = 0 To x.AnnulusCount - 1
                For sector = 0 To x.SectorCount - 1
                    ' The magnitude is a number in [0, 10) plus annulus/3, so ring 9 gives
                    ' magnitudes from 3 to under 13, with a random sign. Magnitude and sign each
                    ' draw a fresh random number.
                    x.RoseData(annulus, sector) = (Rnd() * 10 + annulus / 3) *
                                                Math.Sign(Rnd() - 0.5)
                Next
            Next

            Return x

        End Function

#End Region

    End Class

End Namespace
