' Samples a stratified profile at fixed heights and exposes the samples as a read-only discrete
' function of doubles. The constructor evaluates the profile once at each abscissa, so later reads
' only index the stored array and never consult the source profile again. Abscissa spaces the
' DataCount points evenly from MinHeight to MaxHeight, using GetUpperBound as the divisor. Every
' setter throws NotSupportedException, which fixes the samples after construction.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Numerics.VB

Public Class DiscreteStratifiedProfile(Of TOfOrdinate As PhysicalQuantity) 'Single physical quantity
    Implements IDiscreteFunctionOfDoubles2D

    ''' <summary>
    ''' 51 points over 0 to 200 give 50 intervals of 4 each.
    ''' </summary>
    Private Const DataCount As Integer = 51
    Private Const MinHeight As Double = 0.0
    Private Const MaxHeight As Double = 200.0
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds DataCount elements, indices 0 to
    ''' DataCount - 1, all of them filled.
    ''' </summary>
    Private ReadOnly _data(0 To DataCount - 1) As Double

    Private ReadOnly _typeOfAbscissa As Type = GetType(Length)
    Private ReadOnly _typeOfOrdinate As Type = GetType(TOfOrdinate)

#Region "Constructor"
    Public Sub New(ByVal profile As IAtmosphere_Stratified_Profile_BaseType_readonly)
        MyBase.New()
        If profile IsNot Nothing Then
            For __i = 0 To DataCount - 1
                ' The profile must also implement IAtmosphere_Stratified_Profile_readonly, or
                ' DirectCast throws InvalidCastException. Each sample is val evaluated at that
                ' index's height.
                _data(__i) = DirectCast(profile, IAtmosphere_Stratified_Profile_readonly).val(Abscissa(__i))
            Next
        Else
            Throw New ArgumentNullException
        End If
    End Sub
#End Region

#Region "IDiscreteFunctionOfDoubles2D"
    Public ReadOnly Property Abscissa(ByVal index As Integer) As Double Implements IDiscreteFunctionOfDoubles2D.Abscissa
        Get
            If (index >= 0 And index < DataCount) Then
                ' Index 10 gives 0 + (200 * 10) / 50 = 40, and index 50 gives 200, the top point.
                ' Abscissa never reads _data, so the constructor can call it before any sample is
                ' stored.
                Return MinHeight + (((MaxHeight * index) / GetUpperBound()))
            Else
                Throw New IndexOutOfRangeException
            End If
        End Get
    End Property

    Public ReadOnly Property Count As Integer Implements IDiscreteFunctionOfDoubles2D.Count
        Get
            Return DataCount
        End Get
    End Property

    Public Property Data As Double() Implements IDiscreteFunctionOfDoubles2D.Data
        Get
            ' Returns the array itself, not a copy, so writes to its elements change this profile
            ' even though the setter throws.
            Return _data
        End Get
        Set(ByVal Value As Double())
            Throw New NotSupportedException
        End Set
    End Property

    Public ReadOnly Property Ordinate(ByVal index As Integer) As Double Implements IDiscreteFunctionOfDoubles2D.Ordinate
        Get
            If (index >= 0 And index < DataCount) Then
                Return _data(index)
            Else
                Throw New IndexOutOfRangeException
            End If
        End Get
    End Property

    Public ReadOnly Property ReadonlyVal(ByVal index As Integer) As Double Implements IDiscreteFunctionOfDoubles2D.ReadonlyVal
        Get
            ' Returns the same bounds-checked value as Ordinate.
            Return Ordinate(index)
        End Get
    End Property

    Public Property Val(ByVal index As Integer) As Double Implements IDiscreteFunctionOfDoubles2D.Val
        Get
            ' Returns the same bounds-checked value as Ordinate.
            Return Ordinate(index)
        End Get
        Set(ByVal Value As Double)
            Throw New NotSupportedException
        End Set
    End Property

    Public Function GetLowerBound() As Integer Implements IDiscreteFunctionOfDoubles2D.GetLowerBound
        Return 0
    End Function

    Public Function GetUpperBound() As Integer Implements IDiscreteFunctionOfDoubles2D.GetUpperBound
        ' This value is also the divisor in Abscissa, so a change to DataCount rescales the
        ' spacing with no other edits.
        Return (DataCount - 1)
    End Function

    Public Function TypeOfAbscissa() As Type Implements IDiscreteFunctionOfDoubles2D.TypeOfAbscissa
        Return _typeOfAbscissa
    End Function

    Public Function TypeOfOrdinate() As Type Implements IDiscreteFunctionOfDoubles2D.TypeOfOrdinate
        Return _typeOfOrdinate
    End Function
#End Region

End Class
