''' <summary>
''' Samples a stratified profile once, in the constructor, at 51 evenly spaced heights from 0 to 200
''' m, and exposes the samples as a discrete function. Abscissa maps an index to its height, and
''' Ordinate and Val return the stored sample. The Data and Val setters throw NotSupportedException.
''' The Data getter returns the internal array itself, so writes made through it change the samples.
''' </summary>
Public Class DiscreteStratifiedProfile
    Implements Elribex.Foundation.Numerics.VB.IDiscreteFunctionOfDoubles2D
    Const DataCount As Integer = 51
    Const MinHeight As Double = 0
    Const MaxHeight As Double = 200
    Private ReadOnly _data() As Double = New Double(DataCount - 1) {}

    Public Sub New(profile As IAtmosphere_Stratified_Profile_BaseType)
        If profile IsNot Nothing Then
            ' Later changes to the profile are not seen, because the values are read only here.
            For index = 0 To DataCount - 1
                _data(index) = profile.val(Abscissa(index))
            Next
        Else
            Throw New ArgumentNullException
        End If

    End Sub

    Public ReadOnly Property Abscissa(index As Integer) As Double Implements Foundation.Numerics.VB.IDiscreteFunctionOfDoubles.Abscissa
        Get
            If index >= 0 And index < DataCount Then
                ' The step is 200 / 50 = 4 m, so index 10 lies at 40 m. The span is always
                ' MaxHeight, so the last sample lies at MinHeight + MaxHeight.
                Return MinHeight + MaxHeight * index / GetUpperBound()
            Else
                Throw New IndexOutOfRangeException
            End If
        End Get
    End Property

    Public ReadOnly Property Count As Integer Implements Foundation.Numerics.VB.IDiscreteFunctionOfDoubles.Count
        Get
            Return DataCount
        End Get
    End Property

    Public Property Data As Double() Implements Foundation.Numerics.VB.IDiscreteFunctionOfDoubles.Data
        Get
            Return _data
        End Get
        Set(Value As Double())
            Throw New NotSupportedException
        End Set
    End Property

    Public ReadOnly Property Ordinate(index As Integer) As Double Implements Foundation.Numerics.VB.IDiscreteFunctionOfDoubles.Ordinate
        Get
            If index >= 0 And index < DataCount Then
                Return _data(index)
            Else
                Throw New IndexOutOfRangeException
            End If
        End Get
    End Property

    Public Property Val(index As Integer) As Double Implements Foundation.Numerics.VB.IDiscreteFunctionOfDoubles.val
        Get
            Return Ordinate(index)
        End Get
        Set(Value As Double)
            Throw New NotSupportedException
        End Set
    End Property

    Public Function GetLowerBound() As Integer Implements Foundation.Numerics.VB.IDiscreteFunctionOfDoubles.GetLowerBound
        Return 0
    End Function

    Public Function GetUpperBound() As Integer Implements Foundation.Numerics.VB.IDiscreteFunctionOfDoubles.GetUpperBound
        Return DataCount - 1
    End Function
End Class
